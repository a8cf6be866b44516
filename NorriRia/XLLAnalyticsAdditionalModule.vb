' Exposes worksheet functions for an Excel XLL add-in. Each public shared function in XLLContainer
' checks the license or its input, builds a REST-style path from its arguments and sends a request
' to a remote service, either through GroupCalls or through a request built by
' GuruRequestsFactory. The result either returns as a scalar to the cell or is written to the
' sheet as a table or an image. Portfolio functions first turn the worksheet portfolio into a
' Dictionary(Of String, Double) with GroupCalls.PortfolioDict, then post it. The gs_ screen
' functions share one ApplicationOptions and one GuruRequestsFactory, both built on first use and
' reused afterwards. Failures reach the cell as text: the license message, a
' PortfolioIsNotValidException message, or "NA".
Imports AddinExpress.MSO

Imports NorriRia.Common
Imports NorriRia.Common.NorriRia.Common.Analytics.Guru
Imports NorriRia.Common.NorriRia.Common.Analytics.Guru.Requests

<System.Runtime.InteropServices.ComVisible(True)> _
Partial Public Class XLLAnalyticsAdditionalModule

    ''' <summary>
    ''' Creates the components container on the first request and hands back the same instance
    ''' afterwards, so every caller that adds components to it shares one container.
    ''' </summary>
    Public Overrides Function GetContainer() As System.ComponentModel.IContainer
        If components Is Nothing Then
            components = New System.ComponentModel.Container()
        End If
        Return Me.components
    End Function

    ' Do Not change this class name: XLLContainer
    Friend Class XLLContainer

        ''' <summary>
        ''' Both fields stay Nothing until the ApplicationOptions or GuruFactory property is first
        ''' read, then hold the same objects for the rest of the process; only the gs_ functions go
        ''' through them.
        ''' </summary>
        Private Shared _applicationOptions As IApplicationOptions
        Private Shared _guruFactory As GuruRequestsFactory

        ''' <summary>
        ''' Returned as the cell value in place of any result whenever Licensing.IsLicenseValid
        ''' reports False.
        ''' </summary>
        Private Shared msg As String = "Invalid License, please purchase your license from https://norriria.example/pricing/"


        ''' <summary>
        ''' Reads the running XLL module through the library's CurrentInstance on each access rather
        ''' than storing a reference of its own.
        ''' </summary>
        Friend Shared ReadOnly Property _Module() As AddinExpress.MSO.ADXXLLModule
            Get
                Return AddinExpress.MSO.ADXXLLModule.CurrentInstance
            End Get
        End Property

        ''' <summary>
        ''' Loads the options with Load(Nothing) on first access and caches them in the shared
        ''' field. The field is typed as the interface, so the getter casts back to the concrete
        ''' ApplicationOptions it created.
        ''' </summary>
        Private Shared ReadOnly Property ApplicationOptions As ApplicationOptions
            Get
                If _applicationOptions Is Nothing Then
                    _applicationOptions = New ApplicationOptions()
                    _applicationOptions.Load(Nothing)
                End If
                Return CType(_applicationOptions, ApplicationOptions)
            End Get
        End Property

        ''' <summary>
        ''' Builds the factory from ApplicationOptions on first access, so reading this property
        ''' also forces the options to load if they have not loaded yet.
        ''' </summary>
        Private Shared ReadOnly Property GuruFactory As GuruRequestsFactory
            Get
                If _guruFactory Is Nothing Then
                    _guruFactory = New GuruRequestsFactory(ApplicationOptions)
                End If
                Return _guruFactory
            End Get
        End Property

        ''' <summary>
        ''' Shared body of every gs_ screen function. The lambda picks which request the factory
        ''' builds, GetData fetches the result model, and the table is printed to the sheet with the
        ''' Info values as header lines. The cell then shows the function name in upper case, so
        ''' gs_Zweig_Screen shows GS_ZWEIG_SCREEN. Any exception is logged to a file and the cell
        ''' shows "NA" instead.
        ''' </summary>
        Private Shared Function InvokeGuruFunction(guruFunction As Func(Of GuruRequestsFactory, BaseRequest), Optional functionName As String = Nothing) As Object
            Try
                Dim request = guruFunction.Invoke(GuruFactory)
                Dim resultModel = request.GetData()
                ' When Info has a "line4" entry, it is prefixed with two asterisks before
                ' printing, so "Updated" would become "**Updated". Other Info entries pass through
                ' unchanged.
                If resultModel.Info.ContainsKey("line4") Then
                    resultModel.Info("line4") = "**" & resultModel.Info("line4")
                End If
                ' Info values are passed in the dictionary's enumeration order, so the printed
                ' header lines follow that order.
                ExcelHelper.PrintDataTable(resultModel.Data, CommonStyles.GuruFunctionTableStyle, resultModel.Info.Select(Function(x) x.Value).ToArray())
                If String.IsNullOrEmpty(functionName) Then
                    ' Without an explicit name, frame 1 of the stack is the method that called
                    ' InvokeGuruFunction, and that method's name becomes the cell text. Every gs_
                    ' function here passes its own name, so they take the other branch.
                    Dim frame = New Diagnostics.StackFrame(1)
                    Return frame.GetMethod().Name.ToUpper
                End If
                Return functionName.ToUpper

            Catch e As Exception
                ' The exception is logged rather than rethrown, so no screen call raises into
                ' Excel; control falls through to the "NA" return below.
                Logging.LogMessageToFile(e, Nothing)
            End Try
            Return "NA"
        End Function

        ''' <summary>
        ''' Each gs_ wrapper differs only in the factory method it selects and the name it passes.
        ''' That name is the function's own name, so the cell label echoes what the user entered.
        ''' </summary>
        Public Shared Function gs_Oberweis_Octagon_Screen() As Object
            Return InvokeGuruFunction(Function(e) e.GetOberweisOctagonScreenRequest(), "gs_Oberweis_Octagon_Screen")
        End Function


        Public Shared Function gs_Walter_Schloss_New_Lows_Screen() As Object
            Return InvokeGuruFunction(Function(e) e.GetWalterSchlossNew_LowsScreenRequest(), "gs_Walter_Schloss_New_Lows_Screen")
        End Function


        Public Shared Function gs_Templeton_Screen() As Object
            Return InvokeGuruFunction(Function(e) e.GetTempletonScreenRequest(), "gs_Templeton_Screen")
        End Function


        Public Shared Function gs_Graham_Defensive_Investor_Non_Utility_Screen() As Object
            Return InvokeGuruFunction(Function(e) e.GetGrahamDefensiveInvestorNonUtilityScreenRequest(), "gs_Graham_Defensive_Investor_Non_Utility_Screen")
        End Function

        Public Shared Function gs_Foolish_Small_Cap_8_Screen() As Object
            Return InvokeGuruFunction(Function(e) e.GetFoolishSmallCap8ScreenRequest(), "gs_Foolish_Small_Cap_8_Screen")
        End Function

        Public Shared Function gs_Murphy_Technology_Screen() As Object
            Return InvokeGuruFunction(Function(e) e.GetMurphyTechnologyScreenRequest(), "gs_Murphy_Technology_Screen")
        End Function

        Public Shared Function gs_Zweig_Screen() As Object
            Return InvokeGuruFunction(Function(e) e.GetZweigScreenRequest(), "gs_Zweig_Screen")
        End Function

        Public Shared Function gs_T_Rowe_Price_Screen() As Object
            Return InvokeGuruFunction(Function(e) e.GetTRowePriceScreenRequest(), "gs_T_Rowe_Price_Screen")
        End Function

        Public Shared Function gs_Weiss_Blue_Chip_Div_Yield_Screen() As Object
            Return InvokeGuruFunction(Function(e) e.GetWeissBlueChipDivYieldScreenRequest(), "gs_Weiss_Blue_Chip_Div_Yield_Screen")
        End Function

        Public Shared Function gs_Graham_Enterprising_Investor_Revised() As Object
            Return InvokeGuruFunction(Function(e) e.GetGrahamEnterprisingInvestorRevisedRequest(), "gs_Graham_Enterprising_Investor_Revised")
        End Function

        Public Shared Function gs_Buffettology_EPS_Growth() As Object
            Return InvokeGuruFunction(Function(e) e.GetBuffettologyEPSGrowthRequest(), "gs_Buffettology_EPS_Growth")
        End Function

        Public Shared Function gs_O_Shaughnessy_Tiny_Titans_Screen() As Object
            Return InvokeGuruFunction(Function(e) e.GetOShaughnessyTinyTitansScreenRequest(), "gs_O_Shaughnessy_Tiny_Titans_Screen")
        End Function

        Public Shared Function gs_O_Shaughnessy_Small_Cap_Growth_And_Value_Screen() As Object
            Return InvokeGuruFunction(Function(e) e.GetOShaughnessySmallCapGrowthAndValueScreenRequest(), "gs_O_Shaughnessy_Small_Cap_Growth_And_Value_Screen")
        End Function

        Public Shared Function gs_Graham_Defensive_Investor_Utility_Screen() As Object
            Return InvokeGuruFunction(Function(e) e.GetGrahamDefensiveInvestorUtilityScreenRequest(), "gs_Graham_Defensive_Investor_Utility_Screen")
        End Function

        Public Shared Function gs_Wanger_Revised_Screen() As Object
            Return InvokeGuruFunction(Function(e) e.GetWangerRevisedScreenRequest(), "gs_Wanger_Revised_Screen")
        End Function

        ''' <summary>
        ''' Posts the portfolio to the Sortino path and returns the Double the service sends back.
        ''' The license check runs before the Try, so an invalid license returns msg without reading
        ''' the portfolio. With the defaults, the path is portfolio/sortino/12/0/dummy/dummy/dummy.
        ''' </summary>
        Public Shared Function SortinoRatio(portfolio As Object, Optional period As String = "12", Optional riskFreeRate As String = "0") As Object

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try
                ' An empty period is replaced with Int(12), a Double that implicit conversion
                ' stores back into the String parameter as "12". riskFreeRate is handled the same
                ' way, with 0 becoming "0". Only the empty string is replaced; any other text goes
                ' into the path as typed.
                If period = "" Then
                    period = Int(12)
                End If

                If riskFreeRate = "" Then
                    riskFreeRate = 0
                End If

                ' PortfolioDict may raise PortfolioIsNotValidException, whose message becomes the
                ' cell value. Any other error, including one from the post, gives "NA".
                Dim dataDict As Dictionary(Of String, Double) = GroupCalls.PortfolioDict(portfolio)

                ' Plain concatenation inserts riskFreeRate exactly as the user typed it, so "0.02"
                ' stays "0.02" whatever the machine's decimal separator is.
                Dim portfolioUrl As String = "portfolio/sortino/" & period & "/" & riskFreeRate & "/dummy/dummy/dummy"

                ' The Double comes back boxed as Object, so the same return type also carries msg
                ' and the error strings.
                Return GroupCalls.PostAndGetValue(Of Double)(portfolioUrl, dataDict)

            Catch exp As Common.PortfolioIsNotValidException
                Return exp.Message
            Catch e As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Chooses among three Sharpe endpoints by variation, compared without regard to case.
        ''' "ExAnte" and "ExPost" pick their own paths; anything else, including the default empty
        ''' string, uses the plain sharpe path. Period and RiskFreeRate follow the same empty-string
        ''' defaults as SortinoRatio.
        ''' </summary>
        Public Shared Function SharpeRatio(portfolio As Object, Optional Period As String = "12", Optional RiskFreeRate As String = "0", Optional ByVal variation As String = "") As Object

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try
                If Period = "" Then
                    Period = Int(12)
                End If

                If RiskFreeRate = "" Then
                    RiskFreeRate = 0
                End If

                Dim dataDict As Dictionary(Of String, Double) = GroupCalls.PortfolioDict(portfolio)
                ' With variation "exante" and the default period and rate, the call posts to
                ' portfolio/sharpe_ex_ante/12/0/dummy/dummy/dummy.
                If variation.Equals("ExAnte", StringComparison.InvariantCultureIgnoreCase) Then
                    Dim portfolioUrl As String = "portfolio/sharpe_ex_ante/" & Period & "/" & RiskFreeRate & "/dummy/dummy/dummy"
                    Return GroupCalls.PostAndGetValue(Of Double)(portfolioUrl, dataDict)
                ElseIf variation.Equals("ExPost", StringComparison.InvariantCultureIgnoreCase) Then
                    Dim portfolioUrl As String = "portfolio/sharpe_ex_post/" & Period & "/" & RiskFreeRate & "/dummy/dummy/dummy"
                    Return GroupCalls.PostAndGetValue(Of Double)(portfolioUrl, dataDict)
                Else
                    Dim portfolioUrl As String = "portfolio/sharpe/" & Period & "/" & RiskFreeRate & "/dummy/dummy/dummy"
                    Return GroupCalls.PostAndGetValue(Of Double)(portfolioUrl, dataDict)

                End If
            Catch exp As Common.PortfolioIsNotValidException
                Return exp.Message
            Catch e As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Returns the monthly mean return unless variation is "annualized" in any case. Empty or
        ''' unrecognised variations fall back to monthly, and the risk-free segment is fixed at 0 on
        ''' both paths.
        ''' </summary>
        Public Shared Function MeanReturns(portfolio As Object, Optional period As String = "12", Optional variation As String = "") As Object

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try
                If period = "" Then
                    period = Int(12)
                End If
                Dim dataDict As Dictionary(Of String, Double) = GroupCalls.PortfolioDict(portfolio)
                If variation.Equals("monthly", StringComparison.InvariantCultureIgnoreCase) Then
                    Dim portfolioUrl As String = "portfolio/monthly_mean_returns/" & period & "/0/dummy/dummy/dummy"
                    Return GroupCalls.PostAndGetValue(Of Double)(portfolioUrl, dataDict)
                ElseIf variation.Equals("annualized", StringComparison.InvariantCultureIgnoreCase) Then
                    Dim portfolioUrl As String = "portfolio/annualized_mean_returns/" & period & "/0/dummy/dummy/dummy"
                    Return GroupCalls.PostAndGetValue(Of Double)(portfolioUrl, dataDict)
                Else
                    Dim portfolioUrl As String = "portfolio/monthly_mean_returns/" & period & "/0/dummy/dummy/dummy"
                    Return GroupCalls.PostAndGetValue(Of Double)(portfolioUrl, dataDict)
                End If

            Catch exp As Common.PortfolioIsNotValidException
                Return exp.Message
            Catch e As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Selects the value-at-risk method by variation: historical, conditional, gaussian or cf,
        ''' compared without regard to case. Historical is also used for empty or unrecognised text.
        ''' In every branch, levelOfSignificance fills the segment after the fixed 0.
        ''' </summary>
        Public Shared Function ValueAtRisk(portfolio As Object, Optional period As String = "12", Optional ByVal levelOfSignificance As Double = 0.0, Optional variation As String = "") As Object

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try
                If period = "" Then
                    period = Int(12)
                End If
                Dim dataDict As Dictionary(Of String, Double) = GroupCalls.PortfolioDict(portfolio)
                If variation.Equals("historical", StringComparison.InvariantCultureIgnoreCase) Then
                    ' String.Format uses the invariant culture, so levelOfSignificance 0.05 goes
                    ' into the path as "0.05" whatever the decimal separator. The default
                    ' 0.0 goes in as "0".
                    Dim portfolioUrl As String = String.Format(Globalization.CultureInfo.InvariantCulture, "portfolio/valueatrisk_historical/{0}/0/{1}/dummy/dummy", period, levelOfSignificance)
                    Return GroupCalls.PostAndGetValue(Of Double)(portfolioUrl, dataDict)
                ElseIf variation.Equals("conditional", StringComparison.InvariantCultureIgnoreCase) Then
                    Dim portfolioUrl As String = String.Format(Globalization.CultureInfo.InvariantCulture, "portfolio/valueatrisk_conditional/{0}/0/{1}/dummy/dummy", period, levelOfSignificance)
                    Return GroupCalls.PostAndGetValue(Of Double)(portfolioUrl, dataDict)
                ElseIf variation.Equals("gaussian", StringComparison.InvariantCultureIgnoreCase) Then
                    Dim portfolioUrl As String = String.Format(Globalization.CultureInfo.InvariantCulture, "portfolio/valueatrisk_gaussian/{0}/0/{1}/dummy/dummy", period, levelOfSignificance)
                    Return GroupCalls.PostAndGetValue(Of Double)(portfolioUrl, dataDict)
                ElseIf variation.Equals("cf", StringComparison.InvariantCultureIgnoreCase) Then
                    Dim portfolioUrl As String = String.Format(Globalization.CultureInfo.InvariantCulture, "portfolio/valueatrisk_cf/{0}/0/{1}/dummy/dummy", period, levelOfSignificance)
                    Return GroupCalls.PostAndGetValue(Of Double)(portfolioUrl, dataDict)
                Else
                    ' Because this fallback repeats the historical path, ValueAtRisk(p, "12",
                    ' 0.05) and ValueAtRisk(p, "12", 0.05, "historical") post to the same address.
                    Dim portfolioUrl As String = String.Format(Globalization.CultureInfo.InvariantCulture, "portfolio/valueatrisk_historical/{0}/0/{1}/dummy/dummy", period, levelOfSignificance)
                    Return GroupCalls.PostAndGetValue(Of Double)(portfolioUrl, dataDict)
                End If

            Catch exp As Common.PortfolioIsNotValidException
                Return exp.Message
            Catch e As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Returns the Double from the portfolio_beta path. period is a String, so String.Format
        ''' inserts it unchanged after any empty value has been replaced with "12".
        ''' </summary>
        Public Shared Function PortfolioBeta(portfolio As Object, Optional period As String = "12") As Object

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try
                If period = "" Then
                    period = Int(12)
                End If

                Dim dataDict As Dictionary(Of String, Double) = GroupCalls.PortfolioDict(portfolio)

                Dim portfolioUrl As String = String.Format("portfolio/portfolio_beta/{0}/0/dummy/dummy/dummy",
                                                           period)
                Return GroupCalls.PostAndGetValue(Of Double)(portfolioUrl, dataDict)

            Catch exp As Common.PortfolioIsNotValidException
                Return exp.Message
            Catch e As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same flow as PortfolioBeta, except the result is requested as a String rather than a
        ''' Double before it is returned to the cell.
        ''' </summary>
        Public Shared Function PositivePeriods(portfolio As Object, Optional period As String = "12") As Object

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try
                If period = "" Then
                    period = Int(12)
                End If

                Dim dataDict As Dictionary(Of String, Double) = GroupCalls.PortfolioDict(portfolio)

                Dim portfolioUrl As String = String.Format("portfolio/positive_periods/{0}/0/dummy/dummy/dummy",
                                                           period)
                Return GroupCalls.PostAndGetValue(Of String)(portfolioUrl, dataDict)

            Catch exp As Common.PortfolioIsNotValidException
                Return exp.Message
            Catch e As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' period and initialAmount are Object parameters here, and an argument equal to
        ''' Reflection.Missing.Value is treated as omitted. In that case period becomes 12 and
        ''' initialAmount becomes 10000. With both omitted, the path is
        ''' portfolio/maxdrawdown/12/0/10000/dummy/dummy.
        ''' </summary>
        Public Shared Function MaximumDrawdowns(portfolio As Object, period As Object, initialAmount As Object) As Object

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try

                If period Is Reflection.Missing.Value Then
                    period = Int(12)
                End If
                If initialAmount Is Reflection.Missing.Value Then
                    initialAmount = 10000
                End If


                Dim dataDict As Dictionary(Of String, Double) = GroupCalls.PortfolioDict(portfolio)
                ' initialAmount takes the fifth segment, after a fixed 0 in the segment that the
                ' Sharpe and Sortino paths use for the risk-free rate.
                Dim portfolioUrl As String = String.Format("portfolio/maxdrawdown/{0}/0/{1}/dummy/dummy",
                                                           period, initialAmount)
                Return GroupCalls.PostAndGetValue(Of Double)(portfolioUrl, dataDict)


            Catch exp As Common.PortfolioIsNotValidException
                Return exp.Message
            Catch e As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same argument defaults and path shape as MaximumDrawdowns, sent to the cagr endpoint,
        ''' with the Double result returned to the cell.
        ''' </summary>
        Public Shared Function CAGR(portfolio As Object, period As Object, initialAmount As Object) As Object

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try

                If period Is Reflection.Missing.Value Then
                    period = Int(12)
                End If
                If initialAmount Is Reflection.Missing.Value Then
                    initialAmount = 10000
                End If


                Dim dataDict As Dictionary(Of String, Double) = GroupCalls.PortfolioDict(portfolio)
                Dim portfolioUrl As String = String.Format("portfolio/cagr/{0}/0/{1}/dummy/dummy",
                                                           period, initialAmount)
                Return GroupCalls.PostAndGetValue(Of Double)(portfolioUrl, dataDict)

            Catch exp As Common.PortfolioIsNotValidException
                Return exp.Message
            Catch e As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Instead of a scalar, this posts for a DataTable and has ExcelHelper.PrintDataTable write
        ''' it to the sheet. The cell itself only receives the label "WealthIndex". If
        ''' PortfolioIsNotValidException is raised before printing, the cell shows its message and
        ''' nothing is printed.
        ''' </summary>
        Public Shared Function WealthIndex(portfolio As Object, period As Object, initialAmount As Object) As Object

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try

                If period Is Reflection.Missing.Value Then
                    period = Int(12)
                End If
                If initialAmount Is Reflection.Missing.Value Then
                    initialAmount = 10000
                End If


                Dim dataDict As Dictionary(Of String, Double) = GroupCalls.PortfolioDict(portfolio)
                Dim portfolioUrl As String = String.Format("portfolio/wealth_index/{0}/0/{1}/dummy/dummy",
                                                           period, initialAmount)


                ' The table is printed with no style or header lines, unlike the screen results
                ' printed in InvokeGuruFunction.
                Dim dtable As DataTable = GroupCalls.PostAndGetDataTable(portfolioUrl, dataDict)
                ExcelHelper.PrintDataTable(dtable)
                Return "WealthIndex"
            Catch exp As Common.PortfolioIsNotValidException
                Return exp.Message
            Catch e As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Posts for the efficient-frontier data table and prints it. An omitted riskFreeRate
        ''' becomes 0.0, which invariant formatting writes into the path as "0"; a value of 0.03
        ''' would go in as "0.03".
        ''' </summary>
        Public Shared Function PortfolioEfficientFrontierData(portfolio As Object, period As Object, riskFreeRate As Object) As Object

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try

                If period Is Reflection.Missing.Value Then
                    period = Int(12)
                End If
                If riskFreeRate Is Reflection.Missing.Value Then
                    riskFreeRate = 0.0
                End If

                Dim dataDict As Dictionary(Of String, Double) = GroupCalls.PortfolioDict(portfolio)
                Dim portfolioUrl As String = String.Format(Globalization.CultureInfo.InvariantCulture, "portfolio/effecient_frontier_data/{0}/{1}/dummy/dummy/dummy", period, riskFreeRate)
                Dim dtable As DataTable = GroupCalls.PostAndGetDataTable(portfolioUrl, dataDict)
                ExcelHelper.PrintDataTable(dtable)
                Return "PortfolioEfficientFrontierData"
            Catch exp As Common.PortfolioIsNotValidException
                Return exp.Message
            Catch e As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same as WealthIndex but against the drawdowns endpoint: defaults of 12 and 10000, the
        ''' table printed to the sheet, and "Drawdowns" left in the cell.
        ''' </summary>
        Public Shared Function Drawdowns(portfolio As Object, period As Object, initialAmount As Object) As Object

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try

                If period Is Reflection.Missing.Value Then
                    period = Int(12)
                End If
                If initialAmount Is Reflection.Missing.Value Then
                    initialAmount = 10000
                End If


                Dim dataDict As Dictionary(Of String, Double) = GroupCalls.PortfolioDict(portfolio)
                Dim portfolioUrl As String = String.Format("portfolio/drawdowns/{0}/0/{1}/dummy/dummy",
                                                           period, initialAmount)
                Dim dtable As DataTable = GroupCalls.PostAndGetDataTable(portfolioUrl, dataDict)
                ExcelHelper.PrintDataTable(dtable)
                Return "Drawdowns"
            Catch exp As Common.PortfolioIsNotValidException
                Return exp.Message
            Catch e As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Only period comes from the caller; the path carries a fixed 0 and three dummy segments.
        ''' The returned table is printed and "MonthlyReturns" is left in the cell.
        ''' </summary>
        Public Shared Function MonthlyReturns(portfolio As Object, period As Object) As Object

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try

                If period Is Reflection.Missing.Value Then
                    period = Int(12)
                End If


                Dim dataDict As Dictionary(Of String, Double) = GroupCalls.PortfolioDict(portfolio)
                Dim portfolioUrl As String = String.Format("portfolio/monthly_returns/{0}/0/dummy/dummy/dummy",
                                                           period)
                Dim dtable As DataTable = GroupCalls.PostAndGetDataTable(portfolioUrl, dataDict)
                ExcelHelper.PrintDataTable(dtable)
                Return "MonthlyReturns"

            Catch exp As Common.PortfolioIsNotValidException
                Return exp.Message
            Catch e As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Risk_Free_Rate is a Decimal, and it formats with the invariant culture when placed into the
        ''' path.
        ''' </summary>
        Public Shared Function AIPortfolioOptimize(portfolio As Object, Risk_Tolerance_Level As String, period As Object, Risk_Free_Rate As Decimal) As Object

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try
                If period Is Reflection.Missing.Value Then
                    period = Int(12)
                End If

                ' A rate of exactly zero is replaced by 0.04, so passing 0 sends 0.04 to the
                ' service, while a non-zero value such as 0.025 is used as given.
                If Risk_Free_Rate = 0 Then
                    Risk_Free_Rate = 0.04D
                End If

                ' An empty or Nothing tolerance becomes the literal "dummy", so the path keeps the
                ' same number of segments. With period 12 and a zero rate, the path is
                ' portfolio/optimize/12/0.04/dummy/dummy/dummy.
                If String.IsNullOrEmpty(Risk_Tolerance_Level) Then
                    Risk_Tolerance_Level = "dummy"
                End If

                Dim dataDict As Dictionary(Of String, Double) = GroupCalls.PortfolioDict(portfolio)
                Dim portfolioUrl As String = String.Format(Globalization.CultureInfo.InvariantCulture, "portfolio/optimize/{0}/{1}/{2}/dummy/dummy", period, Risk_Free_Rate, Risk_Tolerance_Level)
                Dim dtable As DataTable = GroupCalls.PostAndGetDataTable(portfolioUrl, dataDict)
                ExcelHelper.PrintDataTable(dtable)
                Return "AIPortfolioOptimize"
            Catch exp As Common.PortfolioIsNotValidException
                Return exp.Message
            Catch e As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Posts to the predictreturns path with only period varying, prints the returned table,
        ''' and leaves "AIPortfolioPredictReturns" in the cell.
        ''' </summary>
        Public Shared Function AIPortfolioPredictReturns(portfolio As Object, period As Object) As Object

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try
                If period Is Reflection.Missing.Value Then
                    period = Int(12)
                End If

                Dim dataDict As Dictionary(Of String, Double) = GroupCalls.PortfolioDict(portfolio)
                Dim portfolioUrl As String = String.Format("portfolio/predictreturns/{0}/0/dummy/dummy/dummy",
                                                           period)
                Dim dtable As DataTable = GroupCalls.PostAndGetDataTable(portfolioUrl, dataDict)
                ExcelHelper.PrintDataTable(dtable)
                Return "AIPortfolioPredictReturns"
            Catch exp As Common.PortfolioIsNotValidException
                Return exp.Message
            Catch e As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' variation is required and compared by calling Equals on it, so a Nothing value throws
        ''' inside the Try and yields "NA". Text other than Monthly or Annualized, in any case,
        ''' falls back to monthly volatility.
        ''' </summary>
        Public Shared Function PortfolioVolatility(portfolio As Object, period As Object, variation As String) As Object
            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try
                If period Is Reflection.Missing.Value Then
                    period = Int(12)
                End If


                Dim dataDict As Dictionary(Of String, Double) = GroupCalls.PortfolioDict(portfolio)

                ' With period 12 and variation "annualized", the post goes to
                ' portfolio/annualized_volatility/12/0/dummy/dummy/dummy.
                If variation.Equals("Monthly", StringComparison.InvariantCultureIgnoreCase) Then
                    Dim portfolioUrl As String = String.Format("portfolio/monthly_volatility/{0}/0/dummy/dummy/dummy",
                                                               period)
                    Return GroupCalls.PostAndGetValue(Of Double)(portfolioUrl, dataDict)
                ElseIf variation.Equals("Annualized", StringComparison.InvariantCultureIgnoreCase) Then
                    Dim portfolioUrl As String = String.Format("portfolio/annualized_volatility/{0}/0/dummy/dummy/dummy",
                                                               period)
                    Return GroupCalls.PostAndGetValue(Of Double)(portfolioUrl, dataDict)
                Else
                    Dim portfolioUrl As String = String.Format("portfolio/monthly_volatility/{0}/0/dummy/dummy/dummy", period)
                    Return GroupCalls.PostAndGetValue(Of Double)(portfolioUrl, dataDict)
                End If
            Catch exp As Common.PortfolioIsNotValidException
                Return exp.Message
            Catch e As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Returns the Double from the treynor_ratio path, with a fixed 0 in the risk-free segment;
        ''' only period comes from the caller.
        ''' </summary>
        Public Shared Function TreynorRatio(portfolio As Object, period As Object) As Object

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try

                If period Is Reflection.Missing.Value Then
                    period = Int(12)
                End If

                Dim dataDict As Dictionary(Of String, Double) = GroupCalls.PortfolioDict(portfolio)
                Dim portfolioUrl As String = String.Format("portfolio/treynor_ratio/{0}/0/dummy/dummy/dummy",
                                                           period)
                Return GroupCalls.PostAndGetValue(Of Double)(portfolioUrl, dataDict)
            Catch exp As Common.PortfolioIsNotValidException
                Return exp.Message
            Catch e As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Skewness and Kurtosis share one shape: an omitted period becomes 12, the path carries a
        ''' fixed 0 and three dummy segments, and the service's Double is returned to the cell.
        ''' </summary>
        Public Shared Function Skewness(portfolio As Object, period As Object) As Object

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try

                If period Is Reflection.Missing.Value Then
                    period = Int(12)
                End If


                Dim dataDict As Dictionary(Of String, Double) = GroupCalls.PortfolioDict(portfolio)

                Dim portfolioUrl As String = String.Format("portfolio/skewness/{0}/0/dummy/dummy/dummy", period)
                Return GroupCalls.PostAndGetValue(Of Double)(portfolioUrl, dataDict)

            Catch exp As Common.PortfolioIsNotValidException
                Return exp.Message
            Catch e As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Identical in flow to Skewness, differing only in the kurtosis path segment.
        ''' </summary>
        Public Shared Function Kurtosis(portfolio As Object, period As Object) As Object

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try
                If period Is Reflection.Missing.Value Then
                    period = Int(12)
                End If

                Dim dataDict As Dictionary(Of String, Double) = GroupCalls.PortfolioDict(portfolio)

                Dim portfolioUrl As String = String.Format("portfolio/kurtosis/{0}/0/dummy/dummy/dummy",
                                                           period)
                Return GroupCalls.PostAndGetValue(Of Double)(portfolioUrl, dataDict)


            Catch exp As Common.PortfolioIsNotValidException
                Return exp.Message
            Catch e As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Receives an image stream instead of a value and places it on the sheet with
        ''' ExcelHelper.AddImage. There is no separate PortfolioIsNotValidException handler here, so
        ''' an invalid portfolio shows "NA" rather than its message.
        ''' </summary>
        Public Shared Function MonteCarloSimulation(portfolio As Object, period As Object) As Object

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try
                If period Is Reflection.Missing.Value Then
                    period = Int(12)
                End If

                Dim dataDict As Dictionary(Of String, Double) = GroupCalls.PortfolioDict(portfolio)
                Dim portfolioUrl As String = String.Format("portfolio/montecarlo_simulation/{0}/0/dummy/dummy/dummy",
                                                           period)

                ' The Using block disposes the stream as soon as AddImage returns, so AddImage has
                ' to finish reading it before then.
                Using stream = GroupCalls.PostAndGetStream(portfolioUrl, dataDict)
                    ExcelHelper.AddImage(stream)
                End Using
                Return "MonteCarloSimulation"
            Catch e As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' The license check sits inside the Try here, so an exception during the check also yields
        ''' "NA". Empty granularity and runDate default to "monthly" and "dummy". With every
        ''' optional argument left out, the path is
        ''' portfolio/effecient_frontier_chart/12/0/monthly/dummy/dummy.
        ''' </summary>
        Public Shared Function PortfolioEfficientFrontierChart(portfolio As Object, period As Object, riskFreeRate As Object, Optional ByVal granularity As String = "monthly", Optional ByVal runDate As String = "") As Object

            Try
                If Not Licensing.IsLicenseValid() Then
                    Return msg
                End If

                If period Is Reflection.Missing.Value Then
                    period = Int(12)
                End If
                If riskFreeRate Is Reflection.Missing.Value Then
                    riskFreeRate = Int(0)
                End If

                If String.IsNullOrEmpty(granularity) Then
                    granularity = "monthly"
                End If
                If String.IsNullOrEmpty(runDate) Then
                    runDate = "dummy"
                End If

                Dim dataDict As Dictionary(Of String, Double) = GroupCalls.PortfolioDict(portfolio)

                ' Invariant formatting writes a riskFreeRate of 0.02 as "0.02", and granularity
                ' and runDate go into the third and fourth segments as given.
                Dim portfolioUrl As String = String.Format(Globalization.CultureInfo.InvariantCulture, "portfolio/effecient_frontier_chart/{0}/{1}/{2}/{3}/dummy", period, riskFreeRate, granularity, runDate)

                Using stream = GroupCalls.PostAndGetStream(portfolioUrl, dataDict)
                    ExcelHelper.AddImage(stream)
                End Using
                Return "PortfolioEfficientFrontierChart"
            Catch e As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Posts for a report location string, returns it as the cell value, and adds a hyperlink
        ''' to the calling cell when the text contains "http". Without a password, only the
        ''' portfolio dictionary is posted. With one, the dictionary and a UserDetails holding the
        ''' password are wrapped in a FrontierReport, and that object is posted to the same path
        ''' instead.
        ''' </summary>
        Public Shared Function PortfolioEfficientFrontierChartReport(portfolio As Object, period As Object, riskFreeRate As Object, Optional ByVal granularity As String = "monthly", Optional ByVal runDate As String = "", Optional ByVal reportPassword As String = "") As Object

            Try
                If Not Licensing.IsLicenseValid() Then
                    Return msg
                End If
                Dim frontierreport As New FrontierReport
                Dim userDetails As New UserDetails

                If period Is Reflection.Missing.Value Then
                    period = Int(12)
                End If
                If riskFreeRate Is Reflection.Missing.Value Then
                    riskFreeRate = Int(0)
                End If

                If String.IsNullOrEmpty(granularity) Then
                    granularity = "monthly"
                End If
                If String.IsNullOrEmpty(runDate) Then
                    runDate = "dummy"
                End If
                Dim reporturl As String = ""
                Dim xlapp As Microsoft.Office.Interop.Excel._Application = AddinModule.CurrentInstance.ExcelApp
                ' The calling cell's existing hyperlinks are deleted before any request is made,
                ' so a call that fails afterwards leaves the cell with no link at all.
                Dim xlcell As Microsoft.Office.Interop.Excel.Range = CType(XLLModule1.XLLContainer.GetCallerAddress(), Microsoft.Office.Interop.Excel.Range)
                xlcell.Hyperlinks.Delete()

                Dim dataDict As Dictionary(Of String, Double) = GroupCalls.PortfolioDict(portfolio)
                ' The path is identical in both branches; only the posted body differs, being the
                ' bare dictionary here and the FrontierReport wrapper below.
                If String.IsNullOrEmpty(reportPassword) Then
                    reportPassword = ""
                    Dim portfolioUrl As String = String.Format(Globalization.CultureInfo.InvariantCulture, "portfolio/effecient_frontier_report/{0}/{1}/{2}/{3}/dummy", period, riskFreeRate, granularity, runDate)
                    reporturl = GroupCalls.PostAndGetValue(Of String)(portfolioUrl, dataDict)
                Else
                    userDetails.Password = reportPassword
                    frontierreport.portfolio = dataDict
                    frontierreport.userDetails = userDetails
                    Dim portfolioUrl As String = String.Format(Globalization.CultureInfo.InvariantCulture, "portfolio/effecient_frontier_report/{0}/{1}/{2}/{3}/dummy", period, riskFreeRate, granularity, runDate)
                    reporturl = GroupCalls.PostAndGetValue(Of String)(portfolioUrl, frontierreport)
                End If


                ' An empty result gives "NA". Otherwise the calling cell is fetched and cleared
                ' again, then a hyperlink is added only when the text contains "http", using the
                ' address as its own display text. Text without "http" is returned with no link.
                If (Not String.IsNullOrEmpty(reporturl)) Then
                    Dim xlcell1 As Microsoft.Office.Interop.Excel.Range = CType(XLLModule1.XLLContainer.GetCallerAddress(), Microsoft.Office.Interop.Excel.Range)

                    xlcell1.Hyperlinks.Delete()
                    If (reporturl.ToString.Contains("http")) Then
                        xlcell1.Hyperlinks.Add(xlcell1, reporturl, Type.Missing, Type.Missing, reporturl)
                        Return reporturl
                    Else
                        Return reporturl
                    End If
                Else
                    Return "NA"
                End If
            Catch e As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' The symbol is checked before the license, so an invalid symbol returns "NA" even when
        ''' the license is not valid. An omitted chartCode becomes "history", giving for example
        ''' stockchart/ABC/history.
        ''' </summary>
        Public Shared Function StockChart(symbol As String, chartCode As Object) As Object

            If Not ExcelHelper.CheckSymbol(symbol) Then
                Return "NA"
            End If

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try
                If chartCode Is Reflection.Missing.Value Then
                    chartCode = "history"
                End If

                ' GetStream is given only the path and no dictionary, unlike the portfolio
                ' functions, which post one. The resulting image is placed on the sheet before
                ' "StockChart" is returned to the cell.
                Using stream = GroupCalls.GetStream(String.Format("stockchart/{0}/{1}", symbol, chartCode))
                    ExcelHelper.AddImage(stream)
                End Using

                Return "StockChart"
            Catch e As Exception
                Return "NA"
            End Try
        End Function
    End Class
End Class
