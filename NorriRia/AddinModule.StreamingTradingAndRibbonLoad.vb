' Ribbon handlers for an Excel add-in built on Add-in Express. Most buttons follow one pattern:
' save the active cell's formula or value, write a fixed template formula into it, and open
' Excel's Function Wizard on it. If the wizard's result converts to False, the saved content goes
' to retainLastValue. The trade templates build an option symbol from two helpers: getDate gives
' the coming Friday, and getMRoundData gives the fixed ticker's last price rounded to a multiple
' of 5. Other handlers switch streaming through a pair of buttons and a checkbox, open web pages,
' set ribbon tab visibility from the license type, and show a message box when the price endpoint
' does not answer.
Imports AddinExpress.MSO
Imports Microsoft.Office.Interop.Excel
Imports NorriRia.Common
Imports NorriRia.Common.StaticMembers
Imports NorriRia.XLLCommon
Imports System.Net


'======================================================
'======================================================


Partial Public Class AddinModule

    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Ribbon tab whose visibility AddinModule_OnRibbonBeforeLoad sets from the license type before
    ''' the ribbon is built.
    ''' </summary>
    Private WithEvents AdxRibbonTab2 As AddinExpress.MSO.ADXRibbonTab

    ''' <summary>
    ''' Inserts the earnings-per-share template and opens the Function Wizard on it; the other
    ''' template buttons below repeat these steps with a different formula.
    ''' </summary>
    Private Sub btnFundamentalsEPS_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles btnFundamentalsEPS.OnClick
        Dim oRange As Range = ExcelApp.ActiveCell
        ' Formats are cleared before anything is saved, and only the formula or value is kept, so
        ' a cancelled insert does not bring the old formatting back.
        oRange.ClearFormats()
        Dim oldFormula As String = ""
        Dim oldValue As Object = ""

        ' ActiveCell is a single cell, so HasFormula is a plain Boolean here rather than the Null
        ' that a mixed multi-cell range returns.
        If CBool(oRange.HasFormula) Then
            oldFormula = CStr(oRange.Formula)
        Else
            oldValue = oRange.Value
        End If

        ' The template has no cell references, so writing it through FormulaR1C1 gives the same
        ' formula as A1 notation would.
        oRange.FormulaR1C1 = String.Format("={0}(""MSFT"",""ly"")", "hf_Earnings_per_Basic_Share")
        Dim nTmp As Object = oRange.FunctionWizard()

        ' nTmp is the wizard's return value; when it converts to False, the formula or value saved
        ' above is handed to retainLastValue together with the cell.
        If Not nTmp Then
            retainLastValue(oldFormula, oldValue, oRange)
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as the EPS button, with the total-assets field function.
    ''' </summary>
    Private Sub btnFundamentalsTotalAssets_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles btnFundamentalsTotalAssets.OnClick
        Dim oRange As Range = ExcelApp.ActiveCell
        oRange.ClearFormats()
        Dim oldFormula As String = ""
        Dim oldValue As Object = ""

        If CBool(oRange.HasFormula) Then
            oldFormula = CStr(oRange.Formula)
        Else
            oldValue = oRange.Value
        End If

        oRange.FormulaR1C1 = String.Format("={0}(""MSFT"",""ly"")", "hf_Total_Assets")
        Dim nTmp As Object = oRange.FunctionWizard()

        If Not nTmp Then
            retainLastValue(oldFormula, oldValue, oRange)
        End If
    End Sub
    ''' <summary>
    ''' Same pattern, with the total-liabilities field function.
    ''' </summary>
    Private Sub btnFundamentalsTotalLiab_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles btnFundamentalsTotalLiab.OnClick
        Dim oRange As Range = ExcelApp.ActiveCell
        oRange.ClearFormats()
        Dim oldFormula As String = ""
        Dim oldValue As Object = ""

        If CBool(oRange.HasFormula) Then
            oldFormula = CStr(oRange.Formula)
        Else
            oldValue = oRange.Value
        End If

        oRange.FormulaR1C1 = String.Format("={0}(""MSFT"",""ly"")", "hf_Total_Liabilities")
        Dim nTmp As Object = oRange.FunctionWizard()

        If Not nTmp Then
            retainLastValue(oldFormula, oldValue, oRange)
        End If
    End Sub
    ''' <summary>
    ''' Same pattern, with the net property, plant and equipment field function.
    ''' </summary>
    Private Sub btnFundamentalsPPE_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles btnFundamentalsPPE.OnClick
        Dim oRange As Range = ExcelApp.ActiveCell
        oRange.ClearFormats()
        Dim oldFormula As String = ""
        Dim oldValue As Object = ""

        If CBool(oRange.HasFormula) Then
            oldFormula = CStr(oRange.Formula)
        Else
            oldValue = oRange.Value
        End If

        oRange.FormulaR1C1 = String.Format("={0}(""MSFT"",""ly"")", "hf_Property_Plant_Equipment_Net")
        Dim nTmp As Object = oRange.FunctionWizard()

        If Not nTmp Then
            retainLastValue(oldFormula, oldValue, oRange)
        End If
    End Sub
    ''' <summary>
    ''' Same pattern, with the cash-per-share field function.
    ''' </summary>
    Private Sub btnFundamentalsCashPerShare_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles btnFundamentalsCashPerShare.OnClick
        Dim oRange As Range = ExcelApp.ActiveCell
        oRange.ClearFormats()
        Dim oldFormula As String = ""
        Dim oldValue As Object = ""

        If CBool(oRange.HasFormula) Then
            oldFormula = CStr(oRange.Formula)
        Else
            oldValue = oRange.Value
        End If

        oRange.FormulaR1C1 = String.Format("={0}(""MSFT"",""ly"")", "hf_Cash_per_Share")
        Dim nTmp As Object = oRange.FunctionWizard()

        If Not nTmp Then
            retainLastValue(oldFormula, oldValue, oRange)
        End If
    End Sub
    ''' <summary>
    ''' Same pattern, with the cash-flow-per-share field function.
    ''' </summary>
    Private Sub btnFundamentalsCashFlowPerShare_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles btnFundamentalsCashFlowPerShare.OnClick
        Dim oRange As Range = ExcelApp.ActiveCell
        oRange.ClearFormats()
        Dim oldFormula As String = ""
        Dim oldValue As Object = ""

        If CBool(oRange.HasFormula) Then
            oldFormula = CStr(oRange.Formula)
        Else
            oldValue = oRange.Value
        End If

        oRange.FormulaR1C1 = String.Format("={0}(""MSFT"",""ly"")", "hf_Cash_Flow_per_Share")
        Dim nTmp As Object = oRange.FunctionWizard()

        If Not nTmp Then
            retainLastValue(oldFormula, oldValue, oRange)
        End If
    End Sub
    ''' <summary>
    ''' Same pattern, with the debt-to-equity field function.
    ''' </summary>
    Private Sub btnFundamentalsDebitToEquityRatio_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles btnFundamentalsDebitToEquityRatio.OnClick
        Dim oRange As Range = ExcelApp.ActiveCell
        oRange.ClearFormats()
        Dim oldFormula As String = ""
        Dim oldValue As Object = ""

        If CBool(oRange.HasFormula) Then
            oldFormula = CStr(oRange.Formula)
        Else
            oldValue = oRange.Value
        End If

        oRange.FormulaR1C1 = String.Format("={0}(""MSFT"",""ly"")", "hf_Debt_to_Equity_Ratio")
        Dim nTmp As Object = oRange.FunctionWizard()

        If Not nTmp Then
            retainLastValue(oldFormula, oldValue, oRange)
        End If
    End Sub

    ''' <summary>
    ''' This button is visible while streaming is on. Clicking it unpresses the checkbox and swaps
    ''' in the off button, then IsStreamingEnabled acts on the new checkbox state.
    ''' </summary>
    Private Sub adxRibbonButtonStreamStatus_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles adxRibbonButtonStreamStatus.OnClick
        StreamEnableCheckBox.Pressed = False
        adxRibbonButtonStreamOff.Visible = True
        adxRibbonButtonStreamStatus.Visible = False
        IsStreamingEnabled()
    End Sub
    ''' <summary>
    ''' Mirror of the status button: it presses the checkbox, shows the status button, hides itself,
    ''' and lets IsStreamingEnabled turn streaming on.
    ''' </summary>
    Private Sub adxRibbonButtonStreamOff_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles adxRibbonButtonStreamOff.OnClick
        StreamEnableCheckBox.Pressed = True
        adxRibbonButtonStreamStatus.Visible = True
        adxRibbonButtonStreamOff.Visible = False
        IsStreamingEnabled()
    End Sub
    ''' <summary>
    ''' Reads StreamEnableCheckBox.Pressed as the desired state and applies it to Excel's RTD
    ''' throttle, the IsCheckedStreaming flag and the streaming service, after a license check.
    ''' </summary>
    Private Sub IsStreamingEnabled()

        ' The checkbox is disabled while switching. The Finally block enables it again, and it
        ' also runs when the license check leaves through Exit Sub.
        StreamEnableCheckBox.Enabled = False

        Try

            'Check license
            If (Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type1)) Then
                Licensing.ShowErrorMessageBox()
                Exit Sub
            End If

            If StreamEnableCheckBox.Pressed = True Then
                ' ThrottleInterval is in milliseconds, so RTD updates reach the sheet at most
                ' every 2 seconds while streaming.
                ExcelApp.RTD.ThrottleInterval = 2000

                ' RefreshData pushes any pending RTD updates at once instead of waiting for the
                ' first 2-second tick.
                ExcelApp.RTD.RefreshData()

                IsCheckedStreaming = True

                publicvars.QuoteMedia.StartStreaming()

                ' Refresh
                RefreshAll(Nothing, Nothing, True)
            Else
                ' Resets the throttle to -1 instead of the 2000 ms used when streaming is on, and
                ' clears the flag before the streaming service is stopped.
                ExcelApp.RTD.ThrottleInterval = -1
                IsCheckedStreaming = False
                publicvars.QuoteMedia.StopStreaming()
            End If
        Catch ex As Exception
            ' Exceptions are logged and not rethrown, so a failed switch does not surface as an
            ' add-in error.
            Logging.LogMessageToFile(ex, Nothing)
        Finally
            StreamEnableCheckBox.Enabled = True
        End Try


    End Sub

    Private Sub AdxRibbonBtnSystemStatus_OnClick(ByVal sender As System.Object,
                                    ByVal control As AddinExpress.MSO.IRibbonControl,
                                    ByVal pressed As Boolean) _
    Handles AdxRibbonBtnSystemStatus.OnClick
        ' Process.Start with a web address depends on shell execution, which is the default on
        ' .NET Framework, to open the default browser.
        Process.Start("https://norriria.example/status")
    End Sub

    'Trade
    Private Sub btnTradingMultiLegTradier_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles btnTradingMultiLegTradier.OnClick
        ' Multi-leg template: the first leg is the option symbol computed here, and the second leg
        ' is built inside the formula by the OptionSymbol worksheet function.
        Dim oRange As Range = ExcelApp.ActiveCell
        oRange.ClearFormats()
        Dim oldFormula As String = ""
        Dim oldValue As Object = ""

        If CBool(oRange.HasFormula) Then
            oldFormula = CStr(oRange.Formula)
        Else
            oldValue = oRange.Value
        End If

        ' An empty string comes back if the date, price or symbol lookup fails; the formula is
        ' still written, with an empty first leg symbol.
        Dim symbolValue As String = getOptionSymbolValue()

        ' Only {0} is filled by String.Format, and the rest is concatenated. With a rounded price
        ' of 410 the result reads
        ' =TradeMultiLegTradier("market","day",,"<symbol>",2,"buytoopen",OptionSymbol(ticker,TODAY()+7+(6-WEEKDAY(TODAY())),"c",410),3,"buytoopen").
        ' The +7 moves the in-formula expiry to the Friday of the following week.
        oRange.FormulaR1C1 = String.Format("={0}(""market"",""day"",,""", "TradeMultiLegTradier") & symbolValue & """,2,""buytoopen"",OptionSymbol(""MSFT"",TODAY()+7+(6-WEEKDAY(TODAY())),""c""," & CStr(getMRoundData()) & "),3,""buytoopen"")"
        Dim nTmp As Object = oRange.FunctionWizard()

        If Not nTmp Then
            retainLastValue(oldFormula, oldValue, oRange)
        End If
    End Sub

    ''' <summary>
    ''' Handles three ribbon controls, including a split button, so each of them inserts the same
    ''' single-leg equity template.
    ''' </summary>
    Private Sub btnSingleLegTradier_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonSplitButton37.OnClick, btnTradingSingleLegTradier.OnClick, btnSingleLegTradier.OnClick
        Dim oRange As Range = ExcelApp.ActiveCell
        oRange.ClearFormats()
        Dim oldFormula As String = ""
        Dim oldValue As Object = ""

        If CBool(oRange.HasFormula) Then
            oldFormula = CStr(oRange.Formula)
        Else
            oldValue = oRange.Value
        End If

        oRange.FormulaR1C1 = String.Format("={0}(""equity"",""msft"",2,""buy"",""market"",""day"")", "TradeSingleLegTradier")
        Dim nTmp As Object = oRange.FunctionWizard()

        If Not nTmp Then
            retainLastValue(oldFormula, oldValue, oRange)
        End If
    End Sub

    ''' <summary>
    ''' Handles two controls. The empty third argument in the template leaves that parameter for the
    ''' user to fill in the wizard.
    ''' </summary>
    Private Sub btnSingleLegOrion_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton210.OnClick, btnSingleLegOrion.OnClick
        Dim oRange As Range = ExcelApp.ActiveCell
        oRange.ClearFormats()
        Dim oldFormula As String = ""
        Dim oldValue As Object = ""

        If CBool(oRange.HasFormula) Then
            oldFormula = CStr(oRange.Formula)
        Else
            oldValue = oRange.Value
        End If

        oRange.FormulaR1C1 = String.Format("={0}(""msft"",3,,""buy"",""market"")", "TradeSingleLegOrion")
        Dim nTmp As Object = oRange.FunctionWizard()

        If Not nTmp Then
            retainLastValue(oldFormula, oldValue, oRange)
        End If
    End Sub

    ''' <summary>
    ''' Handles two controls and inserts a single-leg equity template with the same arguments as the
    ''' other single-leg equity button, using its own trade function.
    ''' </summary>
    Private Sub btnThinkOrSwimSingleLegTrade_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonSplitButton40.OnClick, btnThinkOrSwimSingleLegTrade.OnClick
        Dim oRange As Range = ExcelApp.ActiveCell
        oRange.ClearFormats()
        Dim oldFormula As String = ""
        Dim oldValue As Object = ""

        If CBool(oRange.HasFormula) Then
            oldFormula = CStr(oRange.Formula)
        Else
            oldValue = oRange.Value
        End If

        oRange.FormulaR1C1 = String.Format("={0}(""equity"",""msft"",2,""buy"",""market"",""day"")", "TradeSingleLegThinkOrSwim")
        Dim nTmp As Object = oRange.FunctionWizard()

        If Not nTmp Then
            retainLastValue(oldFormula, oldValue, oRange)
        End If
    End Sub

    Private Sub btnThinkOrSwimMultiLegTrade_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles btnThinkOrSwimMultiLegTrade.OnClick
        Dim oRange As Range = ExcelApp.ActiveCell
        oRange.ClearFormats()
        Dim oldFormula As String = ""
        Dim oldValue As Object = ""

        If CBool(oRange.HasFormula) Then
            oldFormula = CStr(oRange.Formula)
        Else
            oldValue = oRange.Value
        End If

        ' The rounded price goes straight into the formula as its second argument. It is a
        ' multiple of 5, such as 410, so it formats without a decimal separator whatever the
        ' culture.
        Dim rounddata As Double = getMRoundData()

        Dim symbolValue As String = getOptionSymbolValue()

        ' Both legs use the same symbol, one as buy and one as sell, for example
        ' =TradeMultiLegThinkOrSwim("market",410,"<symbol>",2,"buy","<symbol>",3,"sell").
        oRange.FormulaR1C1 = String.Format("={0}(""market"",{1},""", "TradeMultiLegThinkOrSwim", rounddata) & symbolValue & """,2,""buy"",""" & symbolValue & """,3,""sell"")"
        Dim nTmp As Object = oRange.FunctionWizard()

        If Not nTmp Then
            retainLastValue(oldFormula, oldValue, oRange)
        End If
    End Sub

    Private Sub btnvideotutorials_OnClick(ByVal sender As System.Object,
                                    ByVal control As AddinExpress.MSO.IRibbonControl,
                                    ByVal pressed As Boolean) _
    Handles btnvideotutorials.OnClick
        Process.Start("https://norriria.example/norriria-video-tutorials")
    End Sub
    ''' <summary>
    ''' Runs before the ribbon XML is loaded, so the tab visibility set here takes effect on the
    ''' first display.
    ''' </summary>
    Private Sub AddinModule_OnRibbonBeforeLoad(ByVal sender As System.Object, ByVal e As AddinExpress.MSO.ADXRibbonBeforeLoadEventArgs) Handles Me.OnRibbonBeforeLoad

        ' License types 1 through 4 each hide AdxRibbonTab2; any other value leaves the tab at its
        ' designed visibility. LicenseType() is called again in each ElseIf until one matches.
        If Licensing.LicenseType() = 1 Then
            AdxRibbonTab2.Visible = False
        ElseIf Licensing.LicenseType() = 2 Then
            AdxRibbonTab2.Visible = False
        ElseIf Licensing.LicenseType() = 3 Then
            AdxRibbonTab2.Visible = False
        ElseIf Licensing.LicenseType() = 4 Then
            Dim productCode As String = Licensing.GetSubscriptionCode().ToUpper()
            AdxRibbonTab2.Visible = False

        End If
    End Sub

    Private Sub AdxRibbonButton_ImpliedVolatilityPct1m_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton_ImpliedVolatilityPct1m.OnClick
        Dim oRange As Range = ExcelApp.ActiveCell
        oRange.ClearFormats()
        Dim oldFormula As String = ""
        Dim oldValue As Object = ""

        If CBool(oRange.HasFormula) Then
            oldFormula = CStr(oRange.Formula)
        Else
            oldValue = oRange.Value
        End If

        oRange.FormulaR1C1 = String.Format("={0}(""MSFT"")", "ImpliedVolatilityPct1m")
        Dim nTmp As Object = oRange.FunctionWizard()

        If Not nTmp Then
            retainLastValue(oldFormula, oldValue, oRange)
        End If
    End Sub

    Private Sub AdxRibbonButton_ImpliedVolatilityPct1y_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton_ImpliedVolatilityPct1y.OnClick
        Dim oRange As Range = ExcelApp.ActiveCell
        oRange.ClearFormats()
        Dim oldFormula As String = ""
        Dim oldValue As Object = ""

        If CBool(oRange.HasFormula) Then
            oldFormula = CStr(oRange.Formula)
        Else
            oldValue = oRange.Value
        End If

        oRange.FormulaR1C1 = String.Format("={0}(""MSFT"")", "ImpliedVolatilityPct1y")
        Dim nTmp As Object = oRange.FunctionWizard()

        If Not nTmp Then
            retainLastValue(oldFormula, oldValue, oRange)
        End If
    End Sub

    Private Sub AdxRibbonButton_ImpliedVolatilityRank1m_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton_ImpliedVolatilityRank1m.OnClick
        Dim oRange As Range = ExcelApp.ActiveCell
        oRange.ClearFormats()
        Dim oldFormula As String = ""
        Dim oldValue As Object = ""

        If CBool(oRange.HasFormula) Then
            oldFormula = CStr(oRange.Formula)
        Else
            oldValue = oRange.Value
        End If

        oRange.FormulaR1C1 = String.Format("={0}(""MSFT"")", "ImpliedVolatilityRank1m")
        Dim nTmp As Object = oRange.FunctionWizard()

        If Not nTmp Then
            retainLastValue(oldFormula, oldValue, oRange)
        End If
    End Sub
    Private Sub AdxRibbonButton_ImpliedVolatilityRank1y_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton_ImpliedVolatilityRank1y.OnClick
        Dim oRange As Range = ExcelApp.ActiveCell
        oRange.ClearFormats()
        Dim oldFormula As String = ""
        Dim oldValue As Object = ""

        If CBool(oRange.HasFormula) Then
            oldFormula = CStr(oRange.Formula)
        Else
            oldValue = oRange.Value
        End If

        oRange.FormulaR1C1 = String.Format("={0}(""MSFT"")", "ImpliedVolatilityRank1y")
        Dim nTmp As Object = oRange.FunctionWizard()

        If Not nTmp Then
            retainLastValue(oldFormula, oldValue, oRange)
        End If
    End Sub

    'MROUND(Last("MSFT"),5)
    Private Function getMRoundData() As Double
        ' Returns the ticker's last price rounded to the nearest multiple of 5 by evaluating a
        ' worksheet formula, or 0 when anything fails.
        Try
            ' A direct request to the last-price endpoint runs before the worksheet evaluation.
            ' Its errors are swallowed so the Evaluate call below still runs.
            Dim newUrl As String = publicvars.mainurlforapisetting & "get_LastPrice/MSFT"
            Try
                XLLModule1.XLLContainer.WebClientAlternative_string(newUrl, True, False)
            Catch ex As Exception

            End Try

            ' MROUND rounds to the nearest multiple of 5: a last price of 412.30 gives 410 and
            ' 413.00 gives 415.
            Dim res As Object = ExcelApp.Evaluate("MROUND(Last(""MSFT""),5)")

            ' An Excel error result from Evaluate arrives as an Integer error code, and a String
            ' covers text results; both count as no price and give 0.
            If res Is Nothing OrElse TypeOf res Is Integer OrElse TypeOf res Is String Then
                Return 0
            Else
                Return Convert.ToDouble(res)
            End If


        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Returns the Friday of the current Sunday-to-Saturday week as text.
    ''' </summary>
    Private Function getDate() As String

        ' WEEKDAY counts Sunday as 1 and Friday as 6. On a Monday (2) this adds 4 to reach Friday,
        ' on Friday it adds 0, and on Saturday (7) it adds -1 and returns the previous day.
        Dim res As Object = ExcelApp.Evaluate("TODAY()+(6-WEEKDAY(TODAY()))")

        ' Evaluate gives the date as an OLE Automation serial number, which FromOADate turns into
        ' a Date.
        Dim date1 As Date = Date.FromOADate(CDbl(res))

        ' CStr formats the date in the current culture, and CDate in getOptionSymbolValue parses
        ' it back with the same culture.
        Return CStr(date1)
    End Function

    ''' <summary>
    ''' Builds a call-option symbol for the ticker, using getDate for the expiry and getMRoundData
    ''' for the strike. Any failure returns an empty string instead of throwing.
    ''' </summary>
    Private Function getOptionSymbolValue() As String

        Dim symbolvalue As String = ""

        Try

            Dim DATE1 As String = getDate()

            Dim rounddata As Double = getMRoundData()
            If IsNumeric(rounddata) Then
                ' When the price lookup failed, getMRoundData returned 0, and that value is passed
                ' through as the strike.
                symbolvalue = CStr(XLLModule1.XLLContainer.OptionSymbol("MSFT", CDate(DATE1), "c", rounddata))
            Else
                symbolvalue = ""
            End If

        Catch ex As Exception
            symbolvalue = ""
        End Try

        Return symbolvalue

    End Function

    Private Sub AdxRibbonButton232_OnClick(ByVal sender As System.Object,
                                    ByVal control As AddinExpress.MSO.IRibbonControl,
                                    ByVal pressed As Boolean) _
        Handles AdxRibbonButton232.OnClick

        Process.Start("https://norriria.example/screener-list")
    End Sub


    Private Sub OptionProfitCalculatorBtn_OnClick(ByVal sender As System.Object,
                                ByVal control As AddinExpress.MSO.IRibbonControl,
                                ByVal pressed As Boolean) _
                                Handles OptionProfitCalculatorBtn.OnClick
        Process.Start("https://norriria.example/optionsprofitcalculator")

    End Sub

    Private Sub Timer_CheckServerWorking_Tick(sender As Object, e As EventArgs) Handles Timer_CheckServerWorking.Tick

    End Sub
    ''' <summary>
    ''' GetResponse throws on a timeout or on an error status. Those exceptions are caught here and,
    ''' like a non-200 response, lead to the message box.
    ''' </summary>
    Public Sub CheckServerDown()

        ' The availability probe requests the last price of a fixed ticker from the same API base
        ' address used for quotes.
        Dim url As String = publicvars.mainurlforapisetting & "get_LastPrice/AAPL"
        Dim request As WebRequest = WebRequest.Create(url)
        ' WebRequest.Timeout is in milliseconds, so the probe waits at most 1.2 seconds before
        ' counting the server as down.
        request.Timeout = 1200

        Dim response As HttpWebResponse = Nothing
        Dim serverOk As Boolean = False
        Try
            response = CType(request.GetResponse(), HttpWebResponse)
            ' Only a 200 status counts as up. A response with any other status that does not throw
            ' still leaves serverOk False.
            serverOk = (response.StatusCode = HttpStatusCode.OK)
        Catch ex As WebException
            ' An HTTP error status arrives as a WebException that carries its own response, which
            ' is closed here to free the connection. serverOk stays False.
            If ex.Response IsNot Nothing Then ex.Response.Close()
        Catch ex As Exception
            serverOk = False
        Finally
            ' The successful response is closed in every path, including when reading StatusCode
            ' throws.
            If response IsNot Nothing Then response.Close()
        End Try

        If serverOk Then
            'Do Nothing
        Else
            Dim args As DevExpress.XtraEditors.XtraMessageBoxArgs = New DevExpress.XtraEditors.XtraMessageBoxArgs()

            args.Caption = "NorriRia Service Outage"

            args.Text = String.Format("NorriRia server may be temporarily unavailable or your machine could not make a connection to the server." & Environment.NewLine &
                                      "Some NorriRia functions may not work. Try restarting Excel after some time to restore connectivity.")
            args.Buttons = New System.Windows.Forms.DialogResult() {System.Windows.Forms.DialogResult.OK}
            ' A look-and-feel instance owned by this module applies the named skin to this one box
            ' only, without changing the application default.
            Dim userLookAndFeel1 As DevExpress.LookAndFeel.UserLookAndFeel = New DevExpress.LookAndFeel.UserLookAndFeel(Me) With {
                .SkinName = "Sharp",
                .Style = DevExpress.LookAndFeel.LookAndFeelStyle.Skin,
                .UseDefaultLookAndFeel = False
            }
            args.LookAndFeel = userLookAndFeel1

            ' Registers DevExpress's bonus skin library before Show so that the skin named above
            ' can be resolved when the box is drawn.
            DevExpress.UserSkins.BonusSkins.Register()

            ' The box is modal and offers only an OK button, so execution continues after the user
            ' dismisses it.
            DevExpress.XtraEditors.XtraMessageBox.Show(args).ToString()

        End If

    End Sub

    Private Sub Args_Showing(sender As Object, e As DevExpress.XtraEditors.XtraMessageShowingArgs)

    End Sub
End Class

'======================================================
'======================================================
