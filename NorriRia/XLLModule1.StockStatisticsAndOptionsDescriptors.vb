Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        '
        'AdxExcelFunctionDescriptor70
        '
        Me.AdxExcelFunctionDescriptor70.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor71
        '
        Me.AdxExcelFunctionDescriptor71.FunctionName = "SharesOwned"
        Me.AdxExcelFunctionDescriptor71.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor72
        '
        Me.AdxExcelFunctionDescriptor72.FunctionName = "ShortRatio"
        Me.AdxExcelFunctionDescriptor72.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor73
        '
        Me.AdxExcelFunctionDescriptor73.FunctionName = "LastTradeTime"
        Me.AdxExcelFunctionDescriptor73.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor74
        '
        Me.AdxExcelFunctionDescriptor74.FunctionName = "TradeLinks"
        Me.AdxExcelFunctionDescriptor74.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor75
        '
        Me.AdxExcelFunctionDescriptor75.FunctionName = "TickerTrend"
        Me.AdxExcelFunctionDescriptor75.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor76
        '
        Me.AdxExcelFunctionDescriptor76.FunctionName = "OneyrTargetPrice"
        Me.AdxExcelFunctionDescriptor76.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor77
        '
        Me.AdxExcelFunctionDescriptor77.FunctionName = "Volume"
        Me.AdxExcelFunctionDescriptor77.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor122
        '
        Me.AdxExcelFunctionDescriptor122.FunctionName = "Volume1"
        Me.AdxExcelFunctionDescriptor122.IsHidden = True
        Me.AdxExcelFunctionDescriptor122.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor78
        '
        Me.AdxExcelFunctionDescriptor78.FunctionName = "HoldingsValue"
        Me.AdxExcelFunctionDescriptor78.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor79
        '
        Me.AdxExcelFunctionDescriptor79.FunctionName = "HoldingsValue_Real_time"
        Me.AdxExcelFunctionDescriptor79.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor80
        '
        Me.AdxExcelFunctionDescriptor80.FunctionName = "FiftyTwo__weekRange"
        Me.AdxExcelFunctionDescriptor80.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor81
        '
        Me.AdxExcelFunctionDescriptor81.FunctionName = "DaysValueChange"
        Me.AdxExcelFunctionDescriptor81.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor82
        '
        Me.AdxExcelFunctionDescriptor82.FunctionName = "DaysValueChange_Real_time"
        Me.AdxExcelFunctionDescriptor82.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor83
        '
        Me.AdxExcelFunctionDescriptor83.FunctionName = "StockExchange"
        Me.AdxExcelFunctionDescriptor83.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor84
        '
        Me.AdxExcelFunctionDescriptor84.FunctionName = "DividendYield"
        Me.AdxExcelFunctionDescriptor84.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor85
        '
        Me.AdxExcelFunctionDescriptor85.FunctionName = "QuoteTime"
        Me.AdxExcelFunctionDescriptor85.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor86
        '
        Me.AdxExcelFunctionDescriptor86.FunctionName = "QuoteDate"
        Me.AdxExcelFunctionDescriptor86.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor87
        '
        Me.AdxExcelFunctionDescriptor87.FunctionName = "YO_Price"
        Me.AdxExcelFunctionDescriptor87.IsHidden = True
        Me.AdxExcelFunctionDescriptor87.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor98
        '
        Me.AdxExcelFunctionDescriptor98.FunctionName = "Askn"
        Me.AdxExcelFunctionDescriptor98.IsHidden = True
        Me.AdxExcelFunctionDescriptor98.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor123
        '
        Me.AdxExcelFunctionDescriptor123.Description = "Gets the last price of a Symbol. Like =Last(""MSFT""), you can also refer to a ce" & _
    "ll like =Last(A1) where A1 has the symbol"
        Me.AdxExcelFunctionDescriptor123.FunctionName = "Last"
        Me.AdxExcelFunctionDescriptor123.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor124
        '
        Me.AdxExcelFunctionDescriptor124.FunctionName = "Last1"
        Me.AdxExcelFunctionDescriptor124.IsHidden = True
        Me.AdxExcelFunctionDescriptor124.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor119
        '
        Me.AdxExcelFunctionDescriptor119.FunctionName = "Last2"
        Me.AdxExcelFunctionDescriptor119.IsHidden = True
        Me.AdxExcelFunctionDescriptor119.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor126
        '
        Me.AdxExcelFunctionDescriptor126.FunctionName = "PreviousClose1"
        Me.AdxExcelFunctionDescriptor126.IsHidden = True
        Me.AdxExcelFunctionDescriptor126.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor173
        '
        Me.AdxExcelFunctionDescriptor173.FunctionName = "Shares_Outstanding"
        Me.AdxExcelFunctionDescriptor173.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor174
        '
        Me.AdxExcelFunctionDescriptor174.FunctionName = "Shares_Outstanding"
        Me.AdxExcelFunctionDescriptor174.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor240
        '
        Me.AdxExcelFunctionDescriptor240.FunctionName = "Open_Historical"
        Me.AdxExcelFunctionDescriptor240.IsThreadSafe = True
        Me.AdxExcelFunctionDescriptor240.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor271)
        '
        'AdxExcelParameterDescriptor271
        '
        Me.AdxExcelParameterDescriptor271.Description = "=[YES,NO] Default is 'NO'. YES will always return the price of the last day when t" & _
    "he market was open."
        Me.AdxExcelParameterDescriptor271.ParameterName = "IncludeHolidays"
        '
        'AdxExcelFunctionDescriptor241
        '
        Me.AdxExcelFunctionDescriptor241.FunctionName = "High_Historical"
        Me.AdxExcelFunctionDescriptor241.IsThreadSafe = True
        Me.AdxExcelFunctionDescriptor241.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor272)
        '
        'AdxExcelParameterDescriptor272
        '
        Me.AdxExcelParameterDescriptor272.Description = "=[YES,NO] Default is 'NO'. YES will always return the price of the last day when t" & _
    "he market was open."
        Me.AdxExcelParameterDescriptor272.ParameterName = "IncludeHolidays"
        '
        'AdxExcelFunctionDescriptor242
        '
        Me.AdxExcelFunctionDescriptor242.FunctionName = "Low_Historical"
        Me.AdxExcelFunctionDescriptor242.IsThreadSafe = True
        Me.AdxExcelFunctionDescriptor242.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor273)
        '
        'AdxExcelParameterDescriptor273
        '
        Me.AdxExcelParameterDescriptor273.Description = "=[YES,NO] Default is 'NO'. YES will always return the price of the last day when t" & _
    "he market was open."
        Me.AdxExcelParameterDescriptor273.ParameterName = "IncludeHolidays"
        '
        'AdxExcelFunctionDescriptor175
        '
        Me.AdxExcelFunctionDescriptor175.FunctionName = "Close_Historical"
        Me.AdxExcelFunctionDescriptor175.IsThreadSafe = True
        Me.AdxExcelFunctionDescriptor175.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor265)
        Me.AdxExcelFunctionDescriptor175.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor266)
        Me.AdxExcelFunctionDescriptor175.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor267)
        '
        'AdxExcelParameterDescriptor265
        '
        Me.AdxExcelParameterDescriptor265.ParameterName = "Symbol"
        '
        'AdxExcelParameterDescriptor266
        '
        Me.AdxExcelParameterDescriptor266.ParameterName = "OnDate"
        '
        'AdxExcelParameterDescriptor267
        '
        Me.AdxExcelParameterDescriptor267.Description = "=[YES,NO] Default is 'NO'. YES will always return the price of the last day when t" & _
    "he market was open."
        Me.AdxExcelParameterDescriptor267.ParameterName = "IncludeHolidays"
        '
        'AdxExcelFunctionDescriptor243
        '
        Me.AdxExcelFunctionDescriptor243.FunctionName = "Volume_Historical"
        Me.AdxExcelFunctionDescriptor243.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor185
        '
        Me.AdxExcelFunctionDescriptor185.FunctionName = "Revenue"
        Me.AdxExcelFunctionDescriptor185.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor186
        '
        Me.AdxExcelFunctionDescriptor186.FunctionName = "Sector"
        Me.AdxExcelFunctionDescriptor186.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor187
        '
        Me.AdxExcelFunctionDescriptor187.FunctionName = "Industry"
        Me.AdxExcelFunctionDescriptor187.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor189
        '
        Me.AdxExcelFunctionDescriptor189.FunctionName = "EnterpriseValue"
        Me.AdxExcelFunctionDescriptor189.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor190
        '
        Me.AdxExcelFunctionDescriptor190.FunctionName = "GrossProfit"
        '
        'AdxExcelFunctionDescriptor191
        '
        Me.AdxExcelFunctionDescriptor191.FunctionName = "ProfitMargin"
        '
        'AdxExcelFunctionDescriptor192
        '
        Me.AdxExcelFunctionDescriptor192.FunctionName = "OperatingMargin"
        '
        'AdxExcelFunctionDescriptor193
        '
        Me.AdxExcelFunctionDescriptor193.FunctionName = "ReturnOnEquity"
        '
        'AdxExcelFunctionDescriptor194
        '
        Me.AdxExcelFunctionDescriptor194.FunctionName = "QuarterlyRevenueGrowthYOY"
        '
        'AdxExcelFunctionDescriptor195
        '
        Me.AdxExcelFunctionDescriptor195.FunctionName = "QuarterlyEarningsGrowthYOY"
        '
        'AdxExcelFunctionDescriptor196
        '
        Me.AdxExcelFunctionDescriptor196.FunctionName = "Beta"
        '
        'AdxExcelFunctionDescriptor197
        '
        Me.AdxExcelFunctionDescriptor197.FunctionName = "SharePercentHeldByInsiders"
        '
        'AdxExcelFunctionDescriptor198
        '
        Me.AdxExcelFunctionDescriptor198.FunctionName = "SharePercentHeldByInstitutions"
        '
        'AdxExcelFunctionDescriptor199
        '
        Me.AdxExcelFunctionDescriptor199.FunctionName = "ReturnOnAssets"
        '
        'AdxExcelFunctionDescriptor200
        '
        Me.AdxExcelFunctionDescriptor200.FunctionName = "SharesShort"
        '
        'AdxExcelFunctionDescriptor201
        '
        Me.AdxExcelFunctionDescriptor201.FunctionName = "TotalCash"
        '
        'AdxExcelFunctionDescriptor202
        '
        Me.AdxExcelFunctionDescriptor202.FunctionName = "TotalDebt"
        '
        'AdxExcelFunctionDescriptor203
        '
        Me.AdxExcelFunctionDescriptor203.FunctionName = "TotalDebtToEquity"
        '
        'AdxExcelFunctionDescriptor204
        '
        Me.AdxExcelFunctionDescriptor204.FunctionName = "BookValuePerShare"
        '
        'AdxExcelFunctionDescriptor205
        '
        Me.AdxExcelFunctionDescriptor205.FunctionName = "OperatingCashFlow"
        '
        'AdxExcelFunctionDescriptor206
        '
        Me.AdxExcelFunctionDescriptor206.FunctionName = "LeveredFreeCashFlow"
        '
        'AdxExcelFunctionDescriptor207
        '
        Me.AdxExcelFunctionDescriptor207.FunctionName = "FiftyTwoWeekChange"
        '
        'AdxExcelFunctionDescriptor208
        '
        Me.AdxExcelFunctionDescriptor208.FunctionName = "SNP_FiftyTwoWeekChange"
        '
        'AdxExcelFunctionDescriptor209
        '
        Me.AdxExcelFunctionDescriptor209.FunctionName = "FiftyTwoWeekHigh"
        '
        'AdxExcelFunctionDescriptor210
        '
        Me.AdxExcelFunctionDescriptor210.FunctionName = "FiftyTwoWeekLow"
        '
        'AdxExcelFunctionDescriptor211
        '
        Me.AdxExcelFunctionDescriptor211.FunctionName = "FiftyDayMovingAverage"
        '
        'AdxExcelFunctionDescriptor212
        '
        Me.AdxExcelFunctionDescriptor212.FunctionName = "TwoHundredDayMovingAverage"
        '
        'AdxExcelFunctionDescriptor213
        '
        Me.AdxExcelFunctionDescriptor213.FunctionName = "ForwardAnnualDividendRate"
        '
        'AdxExcelFunctionDescriptor214
        '
        Me.AdxExcelFunctionDescriptor214.FunctionName = "ForwardAnnualDividendYield"
        '
        'AdxExcelFunctionDescriptor215
        '
        Me.AdxExcelFunctionDescriptor215.FunctionName = "FiveYearAverageDividendYield"
        '
        'AdxExcelFunctionDescriptor216
        '
        Me.AdxExcelFunctionDescriptor216.FunctionName = "DividendPayoutRatio"
        '
        'AdxExcelFunctionDescriptor217
        '
        Me.AdxExcelFunctionDescriptor217.FunctionName = "DividendDate"
        '
        'AdxExcelFunctionDescriptor218
        '
        Me.AdxExcelFunctionDescriptor218.FunctionName = "ExDividendDate"
        '
        'AdxExcelFunctionDescriptor219
        '
        Me.AdxExcelFunctionDescriptor219.FunctionName = "LastPriceRealTime"
        '
        'AdxExcelFunctionDescriptor220
        '
        Me.AdxExcelFunctionDescriptor220.Description = "This functions sums the dividends in between dates. 3 Arguments, Stock Symbol, Sta" & _
    "rt Date and End Date"
        Me.AdxExcelFunctionDescriptor220.FunctionName = "DividendBetweenTwoDates"
        '
        'AdxExcelFunctionDescriptor221
        '
        Me.AdxExcelFunctionDescriptor221.FunctionName = "StockReturnSevenDays"
        '
        'AdxExcelFunctionDescriptor222
        '
        Me.AdxExcelFunctionDescriptor222.FunctionName = "StockReturnFifteenDays"
        '
        'AdxExcelFunctionDescriptor223
        '
        Me.AdxExcelFunctionDescriptor223.FunctionName = "StockReturnThirtyDays"
        '
        'AdxExcelFunctionDescriptor224
        '
        Me.AdxExcelFunctionDescriptor224.FunctionName = "StockReturnThreeMonths"
        '
        'AdxExcelFunctionDescriptor225
        '
        Me.AdxExcelFunctionDescriptor225.FunctionName = "StockReturnSixMonths"
        '
        'AdxExcelFunctionDescriptor226
        '
        Me.AdxExcelFunctionDescriptor226.FunctionName = "StockReturnNineMonths"
        '
        'AdxExcelFunctionDescriptor227
        '
        Me.AdxExcelFunctionDescriptor227.FunctionName = "StockReturnOneYear"
        '
        'AdxExcelFunctionDescriptor228
        '
        Me.AdxExcelFunctionDescriptor228.FunctionName = "StockReturnTwoYears"
        '
        'AdxExcelFunctionDescriptor229
        '
        Me.AdxExcelFunctionDescriptor229.FunctionName = "StockReturnThreeYears"
        '
        'AdxExcelFunctionDescriptor230
        '
        Me.AdxExcelFunctionDescriptor230.FunctionName = "StockReturnFiveYears"
        '
        'AdxExcelFunctionDescriptor231
        '
        Me.AdxExcelFunctionDescriptor231.FunctionName = "StockReturnCustomDates"
        '
        'AdxExcelFunctionDescriptor389
        '
        Me.AdxExcelFunctionDescriptor389.FunctionName = "earnings_date"
        '
        'AdxExcelFunctionDescriptor390
        '
        Me.AdxExcelFunctionDescriptor390.FunctionName = "current_ratio"
        '
        'AdxExcelFunctionDescriptor391
        '
        Me.AdxExcelFunctionDescriptor391.FunctionName = "earnings_quarterly_growth"
        '
        'AdxExcelFunctionDescriptor392
        '
        Me.AdxExcelFunctionDescriptor392.FunctionName = "ebitda_margins"
        '
        'AdxExcelFunctionDescriptor393
        '
        Me.AdxExcelFunctionDescriptor393.FunctionName = "forwardPE"
        '
        'AdxExcelFunctionDescriptor394
        '
        Me.AdxExcelFunctionDescriptor394.FunctionName = "last_fiscal_year_end"
        '
        'AdxExcelFunctionDescriptor395
        '
        Me.AdxExcelFunctionDescriptor395.FunctionName = "last_split_date"
        '
        'AdxExcelFunctionDescriptor396
        '
        Me.AdxExcelFunctionDescriptor396.FunctionName = "quick_ratio"
        '
        'AdxExcelFunctionDescriptor401
        '
        Me.AdxExcelFunctionDescriptor401.FunctionName = "close_historical_x_months_ago"
        '
        'AdxExcelFunctionDescriptor402
        '
        Me.AdxExcelFunctionDescriptor402.FunctionName = "x_week_high"
        '
        'AdxExcelFunctionDescriptor403
        '
        Me.AdxExcelFunctionDescriptor403.FunctionName = "x_week_low"
        '
        'AdxExcelFunctionDescriptor424
        '
        Me.AdxExcelFunctionDescriptor424.FunctionName = "AssetsTurnover"
        '
        'AdxExcelFunctionDescriptor425
        '
        Me.AdxExcelFunctionDescriptor425.FunctionName = "CashFlowPerShare"
        '
        'AdxExcelFunctionDescriptor426
        '
        Me.AdxExcelFunctionDescriptor426.FunctionName = "DividendRate"
        '
        'AdxExcelFunctionDescriptor427
        '
        Me.AdxExcelFunctionDescriptor427.FunctionName = "EBITMargin"
        '
        'AdxExcelFunctionDescriptor428
        '
        Me.AdxExcelFunctionDescriptor428.FunctionName = "GrossMargin"
        '
        'AdxExcelFunctionDescriptor429
        '
        Me.AdxExcelFunctionDescriptor429.FunctionName = "InterestCoverage"
        '
        'AdxExcelFunctionDescriptor430
        '
        Me.AdxExcelFunctionDescriptor430.FunctionName = "InvoiceTurnover"
        '
        'AdxExcelFunctionDescriptor431
        '
        Me.AdxExcelFunctionDescriptor431.FunctionName = "LeverageRatio"
        '
        'AdxExcelFunctionDescriptor432
        '
        Me.AdxExcelFunctionDescriptor432.FunctionName = "LongTermDebtToCapital"
        '
        'AdxExcelFunctionDescriptor433
        '
        Me.AdxExcelFunctionDescriptor433.FunctionName = "PEHighLastFiveYears"
        '
        'AdxExcelFunctionDescriptor434
        '
        Me.AdxExcelFunctionDescriptor434.FunctionName = "PELowLastFiveYears"
        '
        'AdxExcelFunctionDescriptor435
        '
        Me.AdxExcelFunctionDescriptor435.FunctionName = "PreTaxProfitMargin"
        '
        'AdxExcelFunctionDescriptor436
        '
        Me.AdxExcelFunctionDescriptor436.FunctionName = "PriceToCashFlow"
        '
        'AdxExcelFunctionDescriptor437
        '
        Me.AdxExcelFunctionDescriptor437.FunctionName = "PriceToFreeCash"
        '
        'AdxExcelFunctionDescriptor438
        '
        Me.AdxExcelFunctionDescriptor438.FunctionName = "PriceToTangibleBook"
        '
        'AdxExcelFunctionDescriptor439
        '
        Me.AdxExcelFunctionDescriptor439.FunctionName = "ProfitMarginCont"
        '
        'AdxExcelFunctionDescriptor440
        '
        Me.AdxExcelFunctionDescriptor440.FunctionName = "ReceivablesTurnover"
        '
        'AdxExcelFunctionDescriptor441
        '
        Me.AdxExcelFunctionDescriptor441.FunctionName = "ReturnOnAssetsLTM"
        '
        'AdxExcelFunctionDescriptor442
        '
        Me.AdxExcelFunctionDescriptor442.FunctionName = "ReturnOnCapital"
        '
        'AdxExcelFunctionDescriptor443
        '
        Me.AdxExcelFunctionDescriptor443.FunctionName = "ReturnOnCapitalLTM"
        '
        'AdxExcelFunctionDescriptor444
        '
        Me.AdxExcelFunctionDescriptor444.FunctionName = "ReturnOnEquityLTM"
        '
        'AdxExcelFunctionDescriptor445
        '
        Me.AdxExcelFunctionDescriptor445.FunctionName = "ReturnOnInvestedCapitalOneYear"
        '
        'AdxExcelFunctionDescriptor446
        '
        Me.AdxExcelFunctionDescriptor446.FunctionName = "ReturnOnInvestedCapitalQuarter"
        '
        'AdxExcelFunctionDescriptor447
        '
        Me.AdxExcelFunctionDescriptor447.FunctionName = "RevenueFiveYears"
        '
        'AdxExcelFunctionDescriptor448
        '
        Me.AdxExcelFunctionDescriptor448.FunctionName = "RevenuePerShare"
        '
        'AdxExcelFunctionDescriptor449
        '
        Me.AdxExcelFunctionDescriptor449.FunctionName = "RevenueThreeYears"
        '
        'AdxExcelFunctionDescriptor457
        '
        Me.AdxExcelFunctionDescriptor457.FunctionName = "x_day_high"
        '
        'AdxExcelFunctionDescriptor458
        '
        Me.AdxExcelFunctionDescriptor458.FunctionName = "x_day_low"
        '
        'AdxExcelFunctionDescriptor493
        '
        Me.AdxExcelFunctionDescriptor493.FunctionName = "Adjusted_Close_Historical"
        Me.AdxExcelFunctionDescriptor493.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor268)
        Me.AdxExcelFunctionDescriptor493.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor269)
        Me.AdxExcelFunctionDescriptor493.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor270)
        '
        'AdxExcelParameterDescriptor268
        '
        Me.AdxExcelParameterDescriptor268.ParameterName = "Symbol"
        '
        'AdxExcelParameterDescriptor269
        '
        Me.AdxExcelParameterDescriptor269.ParameterName = "OnDate"
        '
        'AdxExcelParameterDescriptor270
        '
        Me.AdxExcelParameterDescriptor270.Description = "=[YES,NO] Default is 'NO'. YES will always return the price of the last day when t" & _
    "he market was open."
        Me.AdxExcelParameterDescriptor270.ParameterName = "IncludeHolidays"
        '
        'AdxExcelFunctionDescriptor506
        '
        Me.AdxExcelFunctionDescriptor506.FunctionName = "VolumeAverageSevenDays"
        '
        'AdxExcelFunctionDescriptor507
        '
        Me.AdxExcelFunctionDescriptor507.FunctionName = "VolumeAverageThirtyDays"
        '
        'AdxExcelFunctionDescriptor508
        '
        Me.AdxExcelFunctionDescriptor508.FunctionName = "VolumeAverageSixMonths"
        '
        'AdxExcelFunctionDescriptor509
        '
        Me.AdxExcelFunctionDescriptor509.FunctionName = "VolumeAverageOneYear"
        '
        'AdxExcelFunctionDescriptor510
        '
        Me.AdxExcelFunctionDescriptor510.FunctionName = "VolumeAverageFifteenDays"
        '
        'AdxExcelFunctionDescriptor511
        '
        Me.AdxExcelFunctionDescriptor511.FunctionName = "VolumeAverageThreeMonths"
        '
        'AdxExcelFunctionDescriptor512
        '
        Me.AdxExcelFunctionDescriptor512.FunctionName = "VolumeAverageNineMonths"
        '
        'AdxExcelFunctionDescriptor513
        '
        Me.AdxExcelFunctionDescriptor513.FunctionName = "VolumeAverageTwoYears"
        '
        'AdxExcelFunctionDescriptor514
        '
        Me.AdxExcelFunctionDescriptor514.FunctionName = "VolumeAverageThreeYears"
        '
        'AdxExcelFunctionDescriptor515
        '
        Me.AdxExcelFunctionDescriptor515.FunctionName = "VolumeAverageFiveYears"
        '
        'AdxExcelFunctionDescriptor516
        '
        Me.AdxExcelFunctionDescriptor516.FunctionName = "VolumeAverageCustomDates"
        '
        'AdxExcelFunctionDescriptor517
        '
        Me.AdxExcelFunctionDescriptor517.FunctionName = "EPSEstimateCurrentQuarter"
        '
        'AdxExcelFunctionDescriptor602
        '
        Me.AdxExcelFunctionDescriptor602.FunctionName = "EarningsEstimates_numberofestimates_NumEstimatesInConsensus"
        Me.AdxExcelFunctionDescriptor602.IsHidden = True
        '
        'AdxExcelFunctionDescriptor603
        '
        Me.AdxExcelFunctionDescriptor603.FunctionName = "EarningsEstimates_targetPriceHistory_lowTargetPriceEstimate_currentTarget"
        Me.AdxExcelFunctionDescriptor603.IsHidden = True
        '
        'AdxExcelFunctionDescriptor604
        '
        Me.AdxExcelFunctionDescriptor604.FunctionName = "EarningsEstimates_targetPriceHistory_lowTargetPriceEstimate_weeks2Ago"
        Me.AdxExcelFunctionDescriptor604.IsHidden = True
        '
        'AdxExcelFunctionDescriptor605
        '
        Me.AdxExcelFunctionDescriptor605.FunctionName = "EarningsEstimates_targetPriceHistory_lowTargetPriceEstimate_weeks1Ago"
        Me.AdxExcelFunctionDescriptor605.IsHidden = True
        '
        'AdxExcelFunctionDescriptor606
        '
        Me.AdxExcelFunctionDescriptor606.FunctionName = "EarningsEstimates_targetPriceHistory_lowTargetPriceEstimate_weeks3Ago"
        Me.AdxExcelFunctionDescriptor606.IsHidden = True
        '
        'AdxExcelFunctionDescriptor607
        '
        Me.AdxExcelFunctionDescriptor607.FunctionName = "EarningsEstimates_targetPriceHistory_highTargetPriceEstimate_currentTarget"
        Me.AdxExcelFunctionDescriptor607.IsHidden = True
        '
        'AdxExcelFunctionDescriptor608
        '
        Me.AdxExcelFunctionDescriptor608.FunctionName = "EarningsEstimates_targetPriceHistory_highTargetPriceEstimate_weeks2Ago"
        Me.AdxExcelFunctionDescriptor608.IsHidden = True
        '
        'AdxExcelFunctionDescriptor609
        '
        Me.AdxExcelFunctionDescriptor609.FunctionName = "EarningsEstimates_targetPriceHistory_highTargetPriceEstimate_weeks1Ago"
        Me.AdxExcelFunctionDescriptor609.IsHidden = True
        '
        'AdxExcelFunctionDescriptor610
        '
        Me.AdxExcelFunctionDescriptor610.FunctionName = "EarningsEstimates_targetPriceHistory_highTargetPriceEstimate_weeks3Ago"
        Me.AdxExcelFunctionDescriptor610.IsHidden = True
        '
        'AdxExcelFunctionDescriptor611
        '
        Me.AdxExcelFunctionDescriptor611.FunctionName = "EarningsEstimates_targetPriceHistory_meanTargetPriceEstimate_currentTarget"
        Me.AdxExcelFunctionDescriptor611.IsHidden = True
        '
        'AdxExcelFunctionDescriptor612
        '
        Me.AdxExcelFunctionDescriptor612.FunctionName = "EarningsEstimates_targetPriceHistory_meanTargetPriceEstimate_weeks2Ago"
        Me.AdxExcelFunctionDescriptor612.IsHidden = True
        '
        'AdxExcelFunctionDescriptor613
        '
        Me.AdxExcelFunctionDescriptor613.FunctionName = "EarningsEstimates_targetPriceHistory_meanTargetPriceEstimate_weeks1Ago"
        Me.AdxExcelFunctionDescriptor613.IsHidden = True
        '
        'AdxExcelFunctionDescriptor614
        '
        Me.AdxExcelFunctionDescriptor614.FunctionName = "EarningsEstimates_targetPriceHistory_meanTargetPriceEstimate_weeks3Ago"
        Me.AdxExcelFunctionDescriptor614.IsHidden = True
        '
        'AdxExcelFunctionDescriptor615
        '
        Me.AdxExcelFunctionDescriptor615.FunctionName = "EarningsEstimates_targetPriceHistory_dateMostRecentEstimate_currentTarget"
        Me.AdxExcelFunctionDescriptor615.IsHidden = True
        '
        'AdxExcelFunctionDescriptor616
        '
        Me.AdxExcelFunctionDescriptor616.FunctionName = "EarningsEstimates_targetPriceHistory_dateMostRecentEstimate_weeks2Ago"
        Me.AdxExcelFunctionDescriptor616.IsHidden = True
        '
        'AdxExcelFunctionDescriptor617
        '
        Me.AdxExcelFunctionDescriptor617.FunctionName = "EarningsEstimates_targetPriceHistory_dateMostRecentEstimate_weeks1Ago"
        Me.AdxExcelFunctionDescriptor617.IsHidden = True
        '
        'AdxExcelFunctionDescriptor618
        '
        Me.AdxExcelFunctionDescriptor618.FunctionName = "EarningsEstimates_targetPriceHistory_dateMostRecentEstimate_weeks3Ago"
        Me.AdxExcelFunctionDescriptor618.IsHidden = True
        '
        'AdxExcelFunctionDescriptor619
        '
        Me.AdxExcelFunctionDescriptor619.FunctionName = "EarningsEstimates_targetPriceHistory_standardDeviation_currentTarget"
        Me.AdxExcelFunctionDescriptor619.IsHidden = True
        '
        'AdxExcelFunctionDescriptor620
        '
        Me.AdxExcelFunctionDescriptor620.FunctionName = "EarningsEstimates_targetPriceHistory_standardDeviation_weeks2Ago"
        Me.AdxExcelFunctionDescriptor620.IsHidden = True
        '
        'AdxExcelFunctionDescriptor621
        '
        Me.AdxExcelFunctionDescriptor621.FunctionName = "EarningsEstimates_targetPriceHistory_standardDeviation_weeks1Ago"
        Me.AdxExcelFunctionDescriptor621.IsHidden = True
        '
        'AdxExcelFunctionDescriptor622
        '
        Me.AdxExcelFunctionDescriptor622.FunctionName = "EarningsEstimates_targetPriceHistory_standardDeviation_weeks3Ago"
        Me.AdxExcelFunctionDescriptor622.IsHidden = True
        '
        'AdxExcelFunctionDescriptor623
        '
        Me.AdxExcelFunctionDescriptor623.FunctionName = "EarningsEstimates_consensusEpsGrowthRate_next5year"
        Me.AdxExcelFunctionDescriptor623.IsHidden = True
        '
        'AdxExcelFunctionDescriptor624
        '
        Me.AdxExcelFunctionDescriptor624.FunctionName = "EarningsEstimates_numberofestimateshistory_currentTarget"
        Me.AdxExcelFunctionDescriptor624.IsHidden = True
        '
        'AdxExcelFunctionDescriptor625
        '
        Me.AdxExcelFunctionDescriptor625.FunctionName = "EarningsEstimates_numberofestimateshistory_weeks2Ago"
        Me.AdxExcelFunctionDescriptor625.IsHidden = True
        '
        'AdxExcelFunctionDescriptor626
        '
        Me.AdxExcelFunctionDescriptor626.FunctionName = "EarningsEstimates_numberofestimateshistory_weeks1Ago"
        Me.AdxExcelFunctionDescriptor626.IsHidden = True
        '
        'AdxExcelFunctionDescriptor627
        '
        Me.AdxExcelFunctionDescriptor627.FunctionName = "EarningsEstimates_numberofestimateshistory_weeks3Ago"
        Me.AdxExcelFunctionDescriptor627.IsHidden = True
        '
        'AdxExcelFunctionDescriptor628
        '
        Me.AdxExcelFunctionDescriptor628.FunctionName = "EarningsEstimates_consensusEpsEstimatesTrends_days7Ago_qr2_monthYear"
        Me.AdxExcelFunctionDescriptor628.IsHidden = True
        '
        'AdxExcelFunctionDescriptor629
        '
        Me.AdxExcelFunctionDescriptor629.FunctionName = "EarningsEstimates_consensusEpsEstimatesTrends_days7Ago_qr2_value"
        Me.AdxExcelFunctionDescriptor629.IsHidden = True
        '
        'AdxExcelFunctionDescriptor630
        '
        Me.AdxExcelFunctionDescriptor630.FunctionName = "EarningsEstimates_consensusEpsEstimatesTrends_days7Ago_qr1_monthYear"
        Me.AdxExcelFunctionDescriptor630.IsHidden = True
        '
        'AdxExcelFunctionDescriptor631
        '
        Me.AdxExcelFunctionDescriptor631.FunctionName = "EarningsEstimates_consensusEpsEstimatesTrends_days7Ago_qr1_value"
        Me.AdxExcelFunctionDescriptor631.IsHidden = True
        '
        'AdxExcelFunctionDescriptor632
        '
        Me.AdxExcelFunctionDescriptor632.FunctionName = "EarningsEstimates_consensusEpsEstimatesTrends_days7Ago_fr1_monthYear"
        Me.AdxExcelFunctionDescriptor632.IsHidden = True
        '
        'AdxExcelFunctionDescriptor633
        '
        Me.AdxExcelFunctionDescriptor633.FunctionName = "EarningsEstimates_consensusEpsEstimatesTrends_days7Ago_fr1_value"
        Me.AdxExcelFunctionDescriptor633.IsHidden = True
        '
        'AdxExcelFunctionDescriptor634
        '
        Me.AdxExcelFunctionDescriptor634.FunctionName = "EarningsEstimates_consensusEpsEstimatesTrends_days7Ago_fr2_monthYear"
        Me.AdxExcelFunctionDescriptor634.IsHidden = True
        '
        'AdxExcelFunctionDescriptor635
        '
        Me.AdxExcelFunctionDescriptor635.FunctionName = "EarningsEstimates_consensusEpsEstimatesTrends_days7Ago_fr2_value"
        Me.AdxExcelFunctionDescriptor635.IsHidden = True
        '
        'AdxExcelFunctionDescriptor636
        '
        Me.AdxExcelFunctionDescriptor636.FunctionName = "EarningsEstimates_consensusEpsEstimatesTrends_days60Ago_qr2_monthYear"
        Me.AdxExcelFunctionDescriptor636.IsHidden = True
        '
        'AdxExcelFunctionDescriptor637
        '
        Me.AdxExcelFunctionDescriptor637.FunctionName = "EarningsEstimates_consensusEpsEstimatesTrends_days60Ago_qr2_value"
        Me.AdxExcelFunctionDescriptor637.IsHidden = True
        '
        'AdxExcelFunctionDescriptor638
        '
        Me.AdxExcelFunctionDescriptor638.FunctionName = "EarningsEstimates_consensusEpsEstimatesTrends_days60Ago_qr1_monthYear"
        Me.AdxExcelFunctionDescriptor638.IsHidden = True
        '
        'AdxExcelFunctionDescriptor639
        '
        Me.AdxExcelFunctionDescriptor639.FunctionName = "EarningsEstimates_consensusEpsEstimatesTrends_days60Ago_qr1_value"
        Me.AdxExcelFunctionDescriptor639.IsHidden = True
        '
        'AdxExcelFunctionDescriptor640
        '
        Me.AdxExcelFunctionDescriptor640.FunctionName = "EarningsEstimates_consensusEpsEstimatesTrends_days60Ago_fr1_monthYear"
        Me.AdxExcelFunctionDescriptor640.IsHidden = True
        '
        'AdxExcelFunctionDescriptor641
        '
        Me.AdxExcelFunctionDescriptor641.FunctionName = "EarningsEstimates_consensusEpsEstimatesTrends_days60Ago_fr1_value"
        Me.AdxExcelFunctionDescriptor641.IsHidden = True
        '
        'AdxExcelFunctionDescriptor642
        '
        Me.AdxExcelFunctionDescriptor642.FunctionName = "EarningsEstimates_consensusEpsEstimatesTrends_days60Ago_fr2_monthYear"
        Me.AdxExcelFunctionDescriptor642.IsHidden = True
        '
        'AdxExcelFunctionDescriptor643
        '
        Me.AdxExcelFunctionDescriptor643.FunctionName = "EarningsEstimates_consensusEpsEstimatesTrends_days60Ago_fr2_value"
        Me.AdxExcelFunctionDescriptor643.IsHidden = True
        '
        'AdxExcelFunctionDescriptor644
        '
        Me.AdxExcelFunctionDescriptor644.FunctionName = "EarningsEstimates_consensusEpsEstimatesTrends_days30Ago_qr2_monthYear"
        Me.AdxExcelFunctionDescriptor644.IsHidden = True
        '
        'AdxExcelFunctionDescriptor645
        '
        Me.AdxExcelFunctionDescriptor645.FunctionName = "EarningsEstimates_consensusEpsEstimatesTrends_days30Ago_qr2_value"
        Me.AdxExcelFunctionDescriptor645.IsHidden = True
        '
        'AdxExcelFunctionDescriptor646
        '
        Me.AdxExcelFunctionDescriptor646.FunctionName = "EarningsEstimates_consensusEpsEstimatesTrends_days30Ago_qr1_monthYear"
        Me.AdxExcelFunctionDescriptor646.IsHidden = True
        '
        'AdxExcelFunctionDescriptor647
        '
        Me.AdxExcelFunctionDescriptor647.FunctionName = "EarningsEstimates_consensusEpsEstimatesTrends_days30Ago_qr1_value"
        Me.AdxExcelFunctionDescriptor647.IsHidden = True
        '
        'AdxExcelFunctionDescriptor648
        '
        Me.AdxExcelFunctionDescriptor648.FunctionName = "EarningsEstimates_consensusEpsEstimatesTrends_days30Ago_fr1_monthYear"
        Me.AdxExcelFunctionDescriptor648.IsHidden = True
        '
        'AdxExcelFunctionDescriptor649
        '
        Me.AdxExcelFunctionDescriptor649.FunctionName = "EarningsEstimates_consensusEpsEstimatesTrends_days30Ago_fr1_value"
        Me.AdxExcelFunctionDescriptor649.IsHidden = True
        '
        'AdxExcelFunctionDescriptor650
        '
        Me.AdxExcelFunctionDescriptor650.FunctionName = "EarningsEstimates_consensusEpsEstimatesTrends_days30Ago_fr2_monthYear"
        Me.AdxExcelFunctionDescriptor650.IsHidden = True
        '
        'AdxExcelFunctionDescriptor651
        '
        Me.AdxExcelFunctionDescriptor651.FunctionName = "EarningsEstimates_consensusEpsEstimatesTrends_days30Ago_fr2_value"
        Me.AdxExcelFunctionDescriptor651.IsHidden = True
        '
        'AdxExcelFunctionDescriptor652
        '
        Me.AdxExcelFunctionDescriptor652.FunctionName = "EarningsEstimates_consensusEpsEstimatesTrends_currentEst_qr2_monthYear"
        Me.AdxExcelFunctionDescriptor652.IsHidden = True
        '
        'AdxExcelFunctionDescriptor653
        '
        Me.AdxExcelFunctionDescriptor653.FunctionName = "EarningsEstimates_consensusEpsEstimatesTrends_currentEst_qr2_value"
        Me.AdxExcelFunctionDescriptor653.IsHidden = True
        '
        'AdxExcelFunctionDescriptor654
        '
        Me.AdxExcelFunctionDescriptor654.FunctionName = "EarningsEstimates_consensusEpsEstimatesTrends_currentEst_qr1_monthYear"
        Me.AdxExcelFunctionDescriptor654.IsHidden = True
        '
        'AdxExcelFunctionDescriptor655
        '
        Me.AdxExcelFunctionDescriptor655.FunctionName = "EarningsEstimates_consensusEpsEstimatesTrends_currentEst_qr1_value"
        Me.AdxExcelFunctionDescriptor655.IsHidden = True
        '
        'AdxExcelFunctionDescriptor656
        '
        Me.AdxExcelFunctionDescriptor656.FunctionName = "EarningsEstimates_consensusEpsEstimatesTrends_currentEst_fr1_monthYear"
        Me.AdxExcelFunctionDescriptor656.IsHidden = True
        '
        'AdxExcelFunctionDescriptor657
        '
        Me.AdxExcelFunctionDescriptor657.FunctionName = "EarningsEstimates_consensusEpsEstimatesTrends_currentEst_fr1_value"
        Me.AdxExcelFunctionDescriptor657.IsHidden = True
        '
        'AdxExcelFunctionDescriptor658
        '
        Me.AdxExcelFunctionDescriptor658.FunctionName = "EarningsEstimates_consensusEpsEstimatesTrends_currentEst_fr2_monthYear"
        Me.AdxExcelFunctionDescriptor658.IsHidden = True
        '
        'AdxExcelFunctionDescriptor659
        '
        Me.AdxExcelFunctionDescriptor659.FunctionName = "EarningsEstimates_consensusEpsEstimatesTrends_currentEst_fr2_value"
        Me.AdxExcelFunctionDescriptor659.IsHidden = True
        '
        'AdxExcelFunctionDescriptor660
        '
        Me.AdxExcelFunctionDescriptor660.FunctionName = "EarningsEstimates_dateMostRecentEstimate_currentTarget"
        Me.AdxExcelFunctionDescriptor660.IsHidden = True
        '
        'AdxExcelFunctionDescriptor661
        '
        Me.AdxExcelFunctionDescriptor661.FunctionName = "EarningsEstimates_dateMostRecentEstimate_weeks2Ago"
        Me.AdxExcelFunctionDescriptor661.IsHidden = True
        '
        'AdxExcelFunctionDescriptor662
        '
        Me.AdxExcelFunctionDescriptor662.FunctionName = "EarningsEstimates_dateMostRecentEstimate_weeks1Ago"
        Me.AdxExcelFunctionDescriptor662.IsHidden = True
        '
        'AdxExcelFunctionDescriptor663
        '
        Me.AdxExcelFunctionDescriptor663.FunctionName = "EarningsEstimates_dateMostRecentEstimate_weeks3Ago"
        Me.AdxExcelFunctionDescriptor663.IsHidden = True
        '
        'AdxExcelFunctionDescriptor664
        '
        Me.AdxExcelFunctionDescriptor664.FunctionName = "EarningsEstimates_earningsSurprise_epsActual_current_monthYear"
        Me.AdxExcelFunctionDescriptor664.IsHidden = True
        '
        'AdxExcelFunctionDescriptor665
        '
        Me.AdxExcelFunctionDescriptor665.FunctionName = "EarningsEstimates_earningsSurprise_epsActual_current_value"
        Me.AdxExcelFunctionDescriptor665.IsHidden = True
        '
        'AdxExcelFunctionDescriptor666
        '
        Me.AdxExcelFunctionDescriptor666.FunctionName = "EarningsEstimates_earningsSurprise_epsEstimate_current_monthYear"
        Me.AdxExcelFunctionDescriptor666.IsHidden = True
        '
        'AdxExcelFunctionDescriptor667
        '
        Me.AdxExcelFunctionDescriptor667.FunctionName = "EarningsEstimates_earningsSurprise_epsEstimate_current_value"
        Me.AdxExcelFunctionDescriptor667.IsHidden = True
        '
        'AdxExcelFunctionDescriptor668
        '
        Me.AdxExcelFunctionDescriptor668.FunctionName = "EarningsEstimates_earningsSurprise_percentEpsSurprise_current_monthYear"
        Me.AdxExcelFunctionDescriptor668.IsHidden = True
        '
        'AdxExcelFunctionDescriptor669
        '
        Me.AdxExcelFunctionDescriptor669.FunctionName = "EarningsEstimates_earningsSurprise_percentEpsSurprise_current_value"
        Me.AdxExcelFunctionDescriptor669.IsHidden = True
        '
        'AdxExcelFunctionDescriptor670
        '
        Me.AdxExcelFunctionDescriptor670.FunctionName = "EarningsEstimates_earningsSurprise_epsDifference_current_monthYear"
        Me.AdxExcelFunctionDescriptor670.IsHidden = True
        '
        'AdxExcelFunctionDescriptor601
        '
        Me.AdxExcelFunctionDescriptor601.FunctionName = "EarningsEstimates_earningsSurprise_epsDifference_current_value"
        Me.AdxExcelFunctionDescriptor601.IsHidden = True
        '
        'AdxExcelFunctionDescriptor491
        '
        Me.AdxExcelFunctionDescriptor491.FunctionName = "custom_dates_high"
        '
        'AdxExcelFunctionDescriptor492
        '
        Me.AdxExcelFunctionDescriptor492.FunctionName = "custom_dates_low"
        '
        'AdxExcelFunctionDescriptor546
        '
        Me.AdxExcelFunctionDescriptor546.FunctionName = "custom_dates_average"
        '
        'AdxExcelFunctionDescriptor578
        '
        Me.AdxExcelFunctionDescriptor578.FunctionName = "custom_dates_sum"
        '
        'AdxExcelFunctionDescriptor1045
        '
        Me.AdxExcelFunctionDescriptor1045.FunctionName = "CustomBetaSevenDays"
        '
        'AdxExcelFunctionDescriptor1046
        '
        Me.AdxExcelFunctionDescriptor1046.FunctionName = "CustomBetaFifteenDays"
        '
        'AdxExcelFunctionDescriptor1047
        '
        Me.AdxExcelFunctionDescriptor1047.FunctionName = "CustomBetaThirtyDays"
        '
        'AdxExcelFunctionDescriptor1048
        '
        Me.AdxExcelFunctionDescriptor1048.FunctionName = "CustomBetaThreeMonths"
        '
        'AdxExcelFunctionDescriptor1049
        '
        Me.AdxExcelFunctionDescriptor1049.FunctionName = "CustomBetaSixMonths"
        '
        'AdxExcelFunctionDescriptor1050
        '
        Me.AdxExcelFunctionDescriptor1050.FunctionName = "CustomBetaNineMonths"
        '
        'AdxExcelFunctionDescriptor1051
        '
        Me.AdxExcelFunctionDescriptor1051.FunctionName = "CustomBetaOneYear"
        '
        'AdxExcelFunctionDescriptor1052
        '
        Me.AdxExcelFunctionDescriptor1052.FunctionName = "CustomBetaTwoYears"
        '
        'AdxExcelFunctionDescriptor1053
        '
        Me.AdxExcelFunctionDescriptor1053.FunctionName = "CustomBetaThreeYears"
        '
        'AdxExcelFunctionDescriptor1054
        '
        Me.AdxExcelFunctionDescriptor1054.FunctionName = "CustomBetaFiveYears"
        '
        'AdxExcelFunctionDescriptor1055
        '
        Me.AdxExcelFunctionDescriptor1055.FunctionName = "CustomBetaCustomDates"
        '
        'AdxExcelFunctionDescriptor1056
        '
        Me.AdxExcelFunctionDescriptor1056.FunctionName = "StockReturnCorelationLastOneYear"
        '
        'AdxExcelFunctionDescriptor1057
        '
        Me.AdxExcelFunctionDescriptor1057.FunctionName = "DrawdownThirtyDays"
        '
        'AdxExcelFunctionDescriptor1058
        '
        Me.AdxExcelFunctionDescriptor1058.FunctionName = "DrawdownThreeMonths"
        '
        'AdxExcelFunctionDescriptor1059
        '
        Me.AdxExcelFunctionDescriptor1059.FunctionName = "DrawdownSixMonths"
        '
        'AdxExcelFunctionDescriptor1060
        '
        Me.AdxExcelFunctionDescriptor1060.FunctionName = "DrawdownNineMonths"
        '
        'AdxExcelFunctionDescriptor1061
        '
        Me.AdxExcelFunctionDescriptor1061.FunctionName = "DrawdownOneYear"
        '
        'AdxExcelFunctionDescriptor1062
        '
        Me.AdxExcelFunctionDescriptor1062.FunctionName = "DrawdownTwoYears"
        '
        'AdxExcelFunctionDescriptor1063
        '
        Me.AdxExcelFunctionDescriptor1063.FunctionName = "DrawdownThreeYears"
        '
        'AdxExcelFunctionDescriptor1064
        '
        Me.AdxExcelFunctionDescriptor1064.FunctionName = "DrawdownFiveYears"
        '
        'AdxExcelFunctionDescriptor1065
        '
        Me.AdxExcelFunctionDescriptor1065.FunctionName = "DrawdownCustomDates"
        '
        'AdxExcelFunctionDescriptor1084
        '
        Me.AdxExcelFunctionDescriptor1084.FunctionName = "GrahamIntrinsicValue"
        '
        'AdxExcelFunctionDescriptor1086
        '
        Me.AdxExcelFunctionDescriptor1086.FunctionName = "StockVolatilitySevenDays"
        '
        'AdxExcelFunctionDescriptor1087
        '
        Me.AdxExcelFunctionDescriptor1087.FunctionName = "StockVolatilityFifteenDays"
        '
        'AdxExcelFunctionDescriptor1088
        '
        Me.AdxExcelFunctionDescriptor1088.FunctionName = "StockVolatilityThirtyDays"
        '
        'AdxExcelFunctionDescriptor1089
        '
        Me.AdxExcelFunctionDescriptor1089.FunctionName = "StockVolatilityThreeMonths"
        '
        'AdxExcelFunctionDescriptor1090
        '
        Me.AdxExcelFunctionDescriptor1090.FunctionName = "StockVolatilitySixMonths"
        '
        'AdxExcelFunctionDescriptor1091
        '
        Me.AdxExcelFunctionDescriptor1091.FunctionName = "StockVolatilityNineMonths"
        '
        'AdxExcelFunctionDescriptor1092
        '
        Me.AdxExcelFunctionDescriptor1092.FunctionName = "StockVolatilityOneYear"
        '
        'AdxExcelFunctionDescriptor1093
        '
        Me.AdxExcelFunctionDescriptor1093.FunctionName = "StockVolatilityTwoYears"
        '
        'AdxExcelFunctionDescriptor1094
        '
        Me.AdxExcelFunctionDescriptor1094.FunctionName = "StockVolatilityThreeYears"
        '
        'AdxExcelFunctionDescriptor1095
        '
        Me.AdxExcelFunctionDescriptor1095.FunctionName = "StockVolatilityFiveYears"
        '
        'AdxExcelFunctionDescriptor1096
        '
        Me.AdxExcelFunctionDescriptor1096.FunctionName = "StockVolatilityCustomDates"
        '
        'AdxExcelFunctionDescriptor1101
        '
        Me.AdxExcelFunctionDescriptor1101.FunctionName = "StockReturnYTD"
        '
        'AdxExcelFunctionDescriptor1102
        '
        Me.AdxExcelFunctionDescriptor1102.FunctionName = "StockReturnMTD"
        '
        'AdxExcelFunctionDescriptor1103
        '
        Me.AdxExcelFunctionDescriptor1103.FunctionName = "StockReturnWTD"
        '
        'AdxExcelFunctionDescriptor1104
        '
        Me.AdxExcelFunctionDescriptor1104.FunctionName = "StockReturnQTD"
        '
        'AdxExcelFunctionDescriptor1105
        '
        Me.AdxExcelFunctionDescriptor1105.FunctionName = "ChangeYTD"
        '
        'AdxExcelFunctionDescriptor1106
        '
        Me.AdxExcelFunctionDescriptor1106.FunctionName = "ChangeMTD"
        '
        'AdxExcelFunctionDescriptor1107
        '
        Me.AdxExcelFunctionDescriptor1107.FunctionName = "ChangeQTD"
        '
        'AdxExcelFunctionDescriptor1108
        '
        Me.AdxExcelFunctionDescriptor1108.FunctionName = "ChangeWTD"
        '
        'AdxExcelFunctionDescriptor1109
        '
        Me.AdxExcelFunctionDescriptor1109.FunctionName = "ChangePercentYTD"
        '
        'AdxExcelFunctionDescriptor1110
        '
        Me.AdxExcelFunctionDescriptor1110.FunctionName = "ChangePercentMTD"
        '
        'AdxExcelFunctionDescriptor1111
        '
        Me.AdxExcelFunctionDescriptor1111.FunctionName = "ChangePercentQTD"
        '
        'AdxExcelFunctionDescriptor1112
        '
        Me.AdxExcelFunctionDescriptor1112.FunctionName = "ChangePercentWTD"
        '
        'AdxExcelFunctionDescriptor1129
        '
        Me.AdxExcelFunctionDescriptor1129.FunctionName = "StockChart"
        '
        'AdxExcelFunctionDescriptor1113
        '
        Me.AdxExcelFunctionDescriptor1113.FunctionName = "CashFlowOneYearGrowth"
        '
        'AdxExcelFunctionDescriptor1083
        '
        Me.AdxExcelFunctionDescriptor1083.FunctionName = "BookValuePerShareOneYearGrowth"
        '
        'AdxExcelFunctionDescriptor1114
        '
        Me.AdxExcelFunctionDescriptor1114.FunctionName = "CashAndEquivalentOneYearGrowth"
        '
        'AdxExcelFunctionDescriptor1115
        '
        Me.AdxExcelFunctionDescriptor1115.FunctionName = "DividendOneYearGrowth"
        '
        'AdxExcelFunctionDescriptor1116
        '
        Me.AdxExcelFunctionDescriptor1116.FunctionName = "DividendPerShareFiveYearCAGR"
        '
        'AdxExcelFunctionDescriptor1202
        '
        Me.AdxExcelFunctionDescriptor1202.FunctionName = "ConsecutivePeriodOfIncreasingDividendPayout"
        '
        'AdxExcelFunctionDescriptor1203
        '
        Me.AdxExcelFunctionDescriptor1203.FunctionName = "ConsecutivePeriodOfUninterruptedDividendPayout"
        '
        'AdxExcelFunctionDescriptor1117
        '
        Me.AdxExcelFunctionDescriptor1117.FunctionName = "EBITDAOneYearGrowth"
        '
        'AdxExcelFunctionDescriptor1118
        '
        Me.AdxExcelFunctionDescriptor1118.FunctionName = "EBITDAOneYearGrowth"
        '
        'AdxExcelFunctionDescriptor1119
        '
        Me.AdxExcelFunctionDescriptor1119.FunctionName = "EBITDAGrowthFiveYearCAGR"
        '
        'AdxExcelFunctionDescriptor1120
        '
        Me.AdxExcelFunctionDescriptor1120.FunctionName = "EBITDAMarginFiveYearAverage"
        '
        'AdxExcelFunctionDescriptor1121
        '
        Me.AdxExcelFunctionDescriptor1121.FunctionName = "EBITDAMarginOneYearGrowth"
        '
        'AdxExcelFunctionDescriptor1122
        '
        Me.AdxExcelFunctionDescriptor1122.FunctionName = "EpsFourQuarterAverageGrowth"
        '
        'AdxExcelFunctionDescriptor1123
        '
        Me.AdxExcelFunctionDescriptor1123.FunctionName = "EPSOneYearGrowth"
        '
        'AdxExcelFunctionDescriptor1124
        '
        Me.AdxExcelFunctionDescriptor1124.FunctionName = "EpsThreeYearCAGR"
        '
        'AdxExcelFunctionDescriptor1125
        '
        Me.AdxExcelFunctionDescriptor1125.FunctionName = "EpsFourYearCAGR"
        '
        'AdxExcelFunctionDescriptor1126
        '
        Me.AdxExcelFunctionDescriptor1126.FunctionName = "EpsFiveYearCAGR"
        '
        'AdxExcelFunctionDescriptor1127
        '
        Me.AdxExcelFunctionDescriptor1127.FunctionName = "FreeCashFlowOneYearGrowth"
        '
        'AdxExcelFunctionDescriptor1128
        '
        Me.AdxExcelFunctionDescriptor1128.FunctionName = "FreeCashFlowPerShare"
        '
        'AdxExcelFunctionDescriptor1139
        '
        Me.AdxExcelFunctionDescriptor1139.FunctionName = "GrossMarginFiveYearAverage"
        '
        'AdxExcelFunctionDescriptor1140
        '
        Me.AdxExcelFunctionDescriptor1140.FunctionName = "GrossProfitMarginOneYearGrowth"
        '
        'AdxExcelFunctionDescriptor1141
        '
        Me.AdxExcelFunctionDescriptor1141.FunctionName = "NetIncomeGrowthFiveYearCAGR"
        '
        'AdxExcelFunctionDescriptor1142
        '
        Me.AdxExcelFunctionDescriptor1142.FunctionName = "NetProfitMarginOneYearGrowth"
        '
        'AdxExcelFunctionDescriptor1143
        '
        Me.AdxExcelFunctionDescriptor1143.FunctionName = "NetMarginFiveYearAverage"
        '
        'AdxExcelFunctionDescriptor1144
        '
        Me.AdxExcelFunctionDescriptor1144.FunctionName = "PERatioFiveYearAverage"
        '
        'AdxExcelFunctionDescriptor1145
        '
        Me.AdxExcelFunctionDescriptor1145.FunctionName = "SalesOneYearGrowth"
        '
        'AdxExcelFunctionDescriptor1146
        '
        Me.AdxExcelFunctionDescriptor1146.FunctionName = "RevenueThreeYearCAGR"
        '
        'AdxExcelFunctionDescriptor1147
        '
        Me.AdxExcelFunctionDescriptor1147.FunctionName = "RevenueGrowthFiveYearCAGR"
        '
        'AdxExcelFunctionDescriptor1148
        '
        Me.AdxExcelFunctionDescriptor1148.FunctionName = "ReturnOnAssetsFiveYearAverage"
        '
        'AdxExcelFunctionDescriptor1149
        '
        Me.AdxExcelFunctionDescriptor1149.FunctionName = "ReturnOnEquityFiveYearAverage"
        '
        'AdxExcelFunctionDescriptor1150
        '
        Me.AdxExcelFunctionDescriptor1150.FunctionName = "ReturnOnCapitalFiveYearAverage"
        '
        'AdxExcelFunctionDescriptor1151
        '
        Me.AdxExcelFunctionDescriptor1151.FunctionName = "SharesOutstandingOneYearChange"
        '
        'AdxExcelFunctionDescriptor1152
        '
        Me.AdxExcelFunctionDescriptor1152.FunctionName = "SharesOutstandingThreeYearChange"
        '
        'AdxExcelFunctionDescriptor1153
        '
        Me.AdxExcelFunctionDescriptor1153.FunctionName = "DividendFrequency"
        '
        'AdxExcelFunctionDescriptor1154
        '
        Me.AdxExcelFunctionDescriptor1154.FunctionName = "Exchange"
        '
        'AdxExcelFunctionDescriptor1155
        '
        Me.AdxExcelFunctionDescriptor1155.FunctionName = "ProfileValue"
        '
        'AdxExcelFunctionDescriptor1157
        '
        Me.AdxExcelFunctionDescriptor1157.FunctionName = "IsOptionable"
        '
        'AdxExcelFunctionDescriptor1158
        '
        Me.AdxExcelFunctionDescriptor1158.FunctionName = "AltmanZScore"
        '
        'AdxExcelFunctionDescriptor1159
        '
        Me.AdxExcelFunctionDescriptor1159.FunctionName = "BeneishMScore"
        '
        'AdxExcelFunctionDescriptor1160
        '
        Me.AdxExcelFunctionDescriptor1160.FunctionName = "PitrioskiFScore"
        '
        'AdxExcelFunctionDescriptor1161
        '
        Me.AdxExcelFunctionDescriptor1161.FunctionName = "RankValue"
        '
        'AdxExcelFunctionDescriptor1162
        '
        Me.AdxExcelFunctionDescriptor1162.FunctionName = "RankQuality"
        '
        'AdxExcelFunctionDescriptor1166
        '
        Me.AdxExcelFunctionDescriptor1166.FunctionName = "RankTechnical"
        '
        'AdxExcelFunctionDescriptor1167
        '
        Me.AdxExcelFunctionDescriptor1167.FunctionName = "RankOverall"
        '
        'AdxExcelFunctionDescriptor1163
        '
        Me.AdxExcelFunctionDescriptor1163.FunctionName = "Inflation"
        '
        'AdxExcelFunctionDescriptor1164
        '
        Me.AdxExcelFunctionDescriptor1164.FunctionName = "QoQGrowth"
        '
        'AdxExcelFunctionDescriptor1165
        '
        Me.AdxExcelFunctionDescriptor1165.FunctionName = "YoYGrowth"
        '
        'AdxExcelFunctionDescriptor1241
        '
        Me.AdxExcelFunctionDescriptor1241.FunctionName = "Economic_Calendar"
        '
        'AdxExcelFunctionCategory_NorriRia_StockQuotes_MSN
        '
        Me.AdxExcelFunctionCategory_NorriRia_StockQuotes_MSN.CategoryName = "Stock Quotes MSN Money"
        Me.AdxExcelFunctionCategory_NorriRia_StockQuotes_MSN.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor88)
        Me.AdxExcelFunctionCategory_NorriRia_StockQuotes_MSN.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor90)
        Me.AdxExcelFunctionCategory_NorriRia_StockQuotes_MSN.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor91)
        Me.AdxExcelFunctionCategory_NorriRia_StockQuotes_MSN.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor94)
        Me.AdxExcelFunctionCategory_NorriRia_StockQuotes_MSN.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor101)
        Me.AdxExcelFunctionCategory_NorriRia_StockQuotes_MSN.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor99)
        '
        'AdxExcelFunctionDescriptor88
        '
        Me.AdxExcelFunctionDescriptor88.FunctionName = "OLD1_Price"
        Me.AdxExcelFunctionDescriptor88.IsHidden = True
        Me.AdxExcelFunctionDescriptor88.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor90
        '
        Me.AdxExcelFunctionDescriptor90.FunctionName = "OLD1_Open"
        Me.AdxExcelFunctionDescriptor90.IsHidden = True
        Me.AdxExcelFunctionDescriptor90.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor91
        '
        Me.AdxExcelFunctionDescriptor91.FunctionName = "OLD1_PreviousClose"
        Me.AdxExcelFunctionDescriptor91.IsHidden = True
        Me.AdxExcelFunctionDescriptor91.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor94
        '
        Me.AdxExcelFunctionDescriptor94.FunctionName = "OLD1_Volume"
        Me.AdxExcelFunctionDescriptor94.IsHidden = True
        Me.AdxExcelFunctionDescriptor94.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor101
        '
        Me.AdxExcelFunctionDescriptor101.FunctionName = "OLD1_DividendRate"
        Me.AdxExcelFunctionDescriptor101.IsHidden = True
        Me.AdxExcelFunctionDescriptor101.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor99
        '
        Me.AdxExcelFunctionDescriptor99.FunctionName = "OLD1_Pricen"
        Me.AdxExcelFunctionDescriptor99.IsHidden = True
        Me.AdxExcelFunctionDescriptor99.IsThreadSafe = True
        '
        'AdxExcelFunctionCategory_NorriRia_Options
        '
        Me.AdxExcelFunctionCategory_NorriRia_Options.CategoryName = "NorriRia Options"
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor107)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor108)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor109)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor110)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor111)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor112)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor114)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor116)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor127)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor128)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor129)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor130)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor131)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor132)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor133)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor134)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor188)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor848)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor849)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1168)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1169)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1170)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1171)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1172)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1173)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1174)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1175)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1176)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1177)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1178)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1179)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1180)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1181)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1182)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1183)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1184)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1185)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1186)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1187)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1188)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1189)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1190)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1191)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1192)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1193)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1194)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1195)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1196)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1197)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1198)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1199)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1200)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1201)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1204)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1205)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1309)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1206)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1207)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1208)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1209)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1210)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1212)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1213)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1214)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1211)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1215)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1216)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1217)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1218)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1219)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1220)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1221)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1222)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1223)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1224)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1225)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1226)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1227)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1228)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1229)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1230)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1231)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1232)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1233)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1234)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1235)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1236)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1237)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1238)
        Me.AdxExcelFunctionCategory_NorriRia_Options.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1239)
        '
        'AdxExcelFunctionDescriptor107
        '
        Me.AdxExcelFunctionDescriptor107.FunctionName = "YO_Option_PreviousClose"
        Me.AdxExcelFunctionDescriptor107.IsHidden = True
        Me.AdxExcelFunctionDescriptor107.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor108
        '
        Me.AdxExcelFunctionDescriptor108.FunctionName = "YO_Option_Open"
        Me.AdxExcelFunctionDescriptor108.IsHidden = True
        Me.AdxExcelFunctionDescriptor108.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor109
        '
        Me.AdxExcelFunctionDescriptor109.FunctionName = "YO_Option_Volume"
        Me.AdxExcelFunctionDescriptor109.IsHidden = True
        Me.AdxExcelFunctionDescriptor109.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor110
        '
        Me.AdxExcelFunctionDescriptor110.FunctionName = "YO_Option_ExpirationDate"
        Me.AdxExcelFunctionDescriptor110.IsHidden = True
        Me.AdxExcelFunctionDescriptor110.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor111
        '
        Me.AdxExcelFunctionDescriptor111.FunctionName = "YO_Option_OpenInterest"
        Me.AdxExcelFunctionDescriptor111.IsHidden = True
        Me.AdxExcelFunctionDescriptor111.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor112
        '
        Me.AdxExcelFunctionDescriptor112.FunctionName = "YO_Option_StrikePrice"
        Me.AdxExcelFunctionDescriptor112.IsHidden = True
        Me.AdxExcelFunctionDescriptor112.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor114
        '
        Me.AdxExcelFunctionDescriptor114.FunctionName = "YO_Option_Ask"
        Me.AdxExcelFunctionDescriptor114.IsHidden = True
        Me.AdxExcelFunctionDescriptor114.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor116
        '
        Me.AdxExcelFunctionDescriptor116.FunctionName = "YO_Option_Bid"
        Me.AdxExcelFunctionDescriptor116.IsHidden = True
        Me.AdxExcelFunctionDescriptor116.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor127
        '
        Me.AdxExcelFunctionDescriptor127.FunctionName = "Option_PreviousClose"
        Me.AdxExcelFunctionDescriptor127.IsHidden = True
        '
        'AdxExcelFunctionDescriptor128
        '
        Me.AdxExcelFunctionDescriptor128.FunctionName = "Option_Open"
        Me.AdxExcelFunctionDescriptor128.IsHidden = True
        '
        'AdxExcelFunctionDescriptor129
        '
        Me.AdxExcelFunctionDescriptor129.FunctionName = "Option_Volume"
        Me.AdxExcelFunctionDescriptor129.IsHidden = True
        '
        'AdxExcelFunctionDescriptor130
        '
        Me.AdxExcelFunctionDescriptor130.FunctionName = "Option_ExpirationDate"
        Me.AdxExcelFunctionDescriptor130.IsHidden = True
        '
        'AdxExcelFunctionDescriptor131
        '
        Me.AdxExcelFunctionDescriptor131.FunctionName = "Option_OpenInterest"
        Me.AdxExcelFunctionDescriptor131.IsHidden = True
        '
        'AdxExcelFunctionDescriptor132
        '
        Me.AdxExcelFunctionDescriptor132.FunctionName = "Option_StrikePrice"
        Me.AdxExcelFunctionDescriptor132.IsHidden = True
        '
        'AdxExcelFunctionDescriptor133
        '
        Me.AdxExcelFunctionDescriptor133.FunctionName = "Option_Ask"
        Me.AdxExcelFunctionDescriptor133.IsHidden = True
        '
        'AdxExcelFunctionDescriptor134
        '
        Me.AdxExcelFunctionDescriptor134.FunctionName = "Option_Bid"
        Me.AdxExcelFunctionDescriptor134.IsHidden = True
        '
        'AdxExcelFunctionDescriptor188
        '
        Me.AdxExcelFunctionDescriptor188.FunctionName = "Option_Last_Price"
        Me.AdxExcelFunctionDescriptor188.IsHidden = True
        '
        'AdxExcelFunctionDescriptor848
        '
        Me.AdxExcelFunctionDescriptor848.FunctionName = "ImpliedVolatility"
        '
        'AdxExcelFunctionDescriptor849
        '
        Me.AdxExcelFunctionDescriptor849.FunctionName = "ImpliedVolatilityRank1m"
        '
        'AdxExcelFunctionDescriptor1168
        '
        Me.AdxExcelFunctionDescriptor1168.FunctionName = "ImpliedVolatilityPct1m"
        '
        'AdxExcelFunctionDescriptor1169
        '
        Me.AdxExcelFunctionDescriptor1169.FunctionName = "ImpliedVolatilityRank1y"
        '
        'AdxExcelFunctionDescriptor1170
        '
        Me.AdxExcelFunctionDescriptor1170.FunctionName = "ImpliedVolatilityPct1y"
        '
        'AdxExcelFunctionDescriptor1171
        '
        Me.AdxExcelFunctionDescriptor1171.FunctionName = "ImpliedVolatility10d"
        '
        'AdxExcelFunctionDescriptor1172
        '
        Me.AdxExcelFunctionDescriptor1172.FunctionName = "ImpliedVolatility20d"
        '
        'AdxExcelFunctionDescriptor1173
        '
        Me.AdxExcelFunctionDescriptor1173.FunctionName = "ImpliedVolatility30d"
        '
        'AdxExcelFunctionDescriptor1174
        '
        Me.AdxExcelFunctionDescriptor1174.FunctionName = "ImpliedVolatility60d"
        '
        'AdxExcelFunctionDescriptor1175
        '
        Me.AdxExcelFunctionDescriptor1175.FunctionName = "ImpliedVolatility90d"
        '
        'AdxExcelFunctionDescriptor1176
        '
        Me.AdxExcelFunctionDescriptor1176.FunctionName = "ImpliedVolatility6m"
        '
        'AdxExcelFunctionDescriptor1177
        '
        Me.AdxExcelFunctionDescriptor1177.FunctionName = "ImpliedVolatility1y"
        '
        'AdxExcelFunctionDescriptor1178
        '
        Me.AdxExcelFunctionDescriptor1178.FunctionName = "ExEarningsImpliedVolatility10d"
        '
        'AdxExcelFunctionDescriptor1179
        '
        Me.AdxExcelFunctionDescriptor1179.FunctionName = "ExEarningsImpliedVolatility20d"
        '
        'AdxExcelFunctionDescriptor1180
        '
        Me.AdxExcelFunctionDescriptor1180.FunctionName = "ExEarningsImpliedVolatility30d"
        '
        'AdxExcelFunctionDescriptor1181
        '
        Me.AdxExcelFunctionDescriptor1181.FunctionName = "ExEarningsImpliedVolatility60d"
        '
        'AdxExcelFunctionDescriptor1182
        '
        Me.AdxExcelFunctionDescriptor1182.FunctionName = "ExEarningsImpliedVolatility90d"
        '
        'AdxExcelFunctionDescriptor1183
        '
        Me.AdxExcelFunctionDescriptor1183.FunctionName = "ExEarningsImpliedVolatility6m"
        '
        'AdxExcelFunctionDescriptor1184
        '
        Me.AdxExcelFunctionDescriptor1184.FunctionName = "ExEarningsImpliedVolatility1y"
        '
        'AdxExcelFunctionDescriptor1185
        '
        Me.AdxExcelFunctionDescriptor1185.FunctionName = "Open_Interest_Historical"
        '
        'AdxExcelFunctionDescriptor1186
        '
        Me.AdxExcelFunctionDescriptor1186.FunctionName = "Bid_Historical"
        Me.AdxExcelFunctionDescriptor1186.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor274)
        '
        'AdxExcelParameterDescriptor274
        '
        Me.AdxExcelParameterDescriptor274.Description = "=[YES,NO] Default is 'NO'. YES will always return the price of the last day when t" & _
    "he market was open."
        Me.AdxExcelParameterDescriptor274.ParameterName = "IncludeHolidays"
        '
        'AdxExcelFunctionDescriptor1187
        '
        Me.AdxExcelFunctionDescriptor1187.FunctionName = "Ask_Historical"
        Me.AdxExcelFunctionDescriptor1187.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor275)
        '
        'AdxExcelParameterDescriptor275
        '
        Me.AdxExcelParameterDescriptor275.Description = "=[YES,NO] Default is 'NO'. YES will always return the price of the last day when t" & _
    "he market was open."
        Me.AdxExcelParameterDescriptor275.ParameterName = "IncludeHolidays"
        '
        'AdxExcelFunctionDescriptor1188
        '
        Me.AdxExcelFunctionDescriptor1188.FunctionName = "Bid_Size_Historical"
        '
        'AdxExcelFunctionDescriptor1189
        '
        Me.AdxExcelFunctionDescriptor1189.FunctionName = "Ask_Size_Historical"
        '
        'AdxExcelFunctionDescriptor1190
        '
        Me.AdxExcelFunctionDescriptor1190.FunctionName = "Mid_Historical"
        Me.AdxExcelFunctionDescriptor1190.IsHidden = True
        '
        'AdxExcelFunctionDescriptor1191
        '
        Me.AdxExcelFunctionDescriptor1191.FunctionName = "MidPrice"
        Me.AdxExcelFunctionDescriptor1191.IsHidden = True
        '
        'AdxExcelFunctionDescriptor1192
        '
        Me.AdxExcelFunctionDescriptor1192.FunctionName = "OpenInterest"
        '
        'AdxExcelFunctionDescriptor1193
        '
        Me.AdxExcelFunctionDescriptor1193.FunctionName = "LastUpdatedIvOrats"
        Me.AdxExcelFunctionDescriptor1193.IsHidden = True
        '
        'AdxExcelFunctionDescriptor1194
        '
        Me.AdxExcelFunctionDescriptor1194.FunctionName = "LastUpdatedIvIxretra"
        Me.AdxExcelFunctionDescriptor1194.IsHidden = True
        '
        'AdxExcelFunctionDescriptor1195
        '
        Me.AdxExcelFunctionDescriptor1195.FunctionName = "LastUpdatedIvrpOrats"
        Me.AdxExcelFunctionDescriptor1195.IsHidden = True
        '
        'AdxExcelFunctionDescriptor1196
        '
        Me.AdxExcelFunctionDescriptor1196.FunctionName = "LastUpdatedIvrpIxretra"
        Me.AdxExcelFunctionDescriptor1196.IsHidden = True
        '
        'AdxExcelFunctionDescriptor1197
        '
        Me.AdxExcelFunctionDescriptor1197.FunctionName = "TotalStockReturnCustomDates"
        Me.AdxExcelFunctionDescriptor1197.IsHidden = True
        '
        'AdxExcelFunctionDescriptor1198
        '
        Me.AdxExcelFunctionDescriptor1198.FunctionName = "Expirations"
        Me.AdxExcelFunctionDescriptor1198.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor257)
        Me.AdxExcelFunctionDescriptor1198.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor258)
        Me.AdxExcelFunctionDescriptor1198.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor259)
        Me.AdxExcelFunctionDescriptor1198.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor260)
        '
        'AdxExcelParameterDescriptor257
        '
        Me.AdxExcelParameterDescriptor257.ParameterName = "Symbol"
        '
        'AdxExcelParameterDescriptor258
        '
        Me.AdxExcelParameterDescriptor258.Description = "=[All,NT,LP,STAN,WEEK,QUART] Default is 'All'"
        Me.AdxExcelParameterDescriptor258.ParameterName = "Expire"
        '
        'AdxExcelParameterDescriptor259
        '
        Me.AdxExcelParameterDescriptor259.Description = "=[All,AT,IN,OUT] Default is 'All'"
        Me.AdxExcelParameterDescriptor259.ParameterName = "Money"
        '
        'AdxExcelParameterDescriptor260
        '
        Me.AdxExcelParameterDescriptor260.Description = "=[All,Call,Put] Default is 'All'"
        Me.AdxExcelParameterDescriptor260.ParameterName = "CallPutFlag"
        '
        'AdxExcelFunctionDescriptor1199
        '
        Me.AdxExcelFunctionDescriptor1199.FunctionName = "Strikes"
        Me.AdxExcelFunctionDescriptor1199.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor261)
        Me.AdxExcelFunctionDescriptor1199.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor262)
        Me.AdxExcelFunctionDescriptor1199.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor263)
        Me.AdxExcelFunctionDescriptor1199.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor264)
        '
        'AdxExcelParameterDescriptor261
        '
        Me.AdxExcelParameterDescriptor261.ParameterName = "Symbol"
        '
        'AdxExcelParameterDescriptor262
        '
        Me.AdxExcelParameterDescriptor262.Description = "=[All,NT,LP,STAN,WEEK,QUART] Default is 'All'"
        Me.AdxExcelParameterDescriptor262.ParameterName = "Expire"
        '
        'AdxExcelParameterDescriptor263
        '
        Me.AdxExcelParameterDescriptor263.Description = "=[All,AT,IN,OUT] Default is 'All'"
        Me.AdxExcelParameterDescriptor263.ParameterName = "Money"
        '
        'AdxExcelParameterDescriptor264
        '
        Me.AdxExcelParameterDescriptor264.Description = "=[All,Call,Put] Default is 'All'"
        Me.AdxExcelParameterDescriptor264.ParameterName = "CallPutFlag"
        '
        'AdxExcelFunctionDescriptor1200
        '
        Me.AdxExcelFunctionDescriptor1200.FunctionName = "TopOptionsByVolume"
        '
        'AdxExcelFunctionDescriptor1201
        '
        Me.AdxExcelFunctionDescriptor1201.FunctionName = "TopOptionsByOpenInterest"
        '
        'AdxExcelFunctionDescriptor1204
        '
        Me.AdxExcelFunctionDescriptor1204.FunctionName = "ExpirationNext"
        '
        'AdxExcelFunctionDescriptor1205
        '
        Me.AdxExcelFunctionDescriptor1205.Description = "The strike a number of steps from the price, for the nearest or a given expiration" & _
    ". It follows the live QuoteMedia price when streaming, otherwise the last price." & _
    " NA when there is no answer."
        Me.AdxExcelFunctionDescriptor1205.FunctionName = "StrikeNext"
        Me.AdxExcelFunctionDescriptor1205.IsThreadSafe = False
        Me.AdxExcelFunctionDescriptor1205.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor386)
        Me.AdxExcelFunctionDescriptor1205.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor387)
        Me.AdxExcelFunctionDescriptor1205.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor388)
        '
        'AdxExcelFunctionDescriptor1206
        '
        Me.AdxExcelFunctionDescriptor1206.FunctionName = "opt_TotalVolumeOptions"
        '
        'AdxExcelFunctionDescriptor1207
        '
        Me.AdxExcelFunctionDescriptor1207.FunctionName = "opt_TotalOpenInterestOptions"
        '
        'AdxExcelFunctionDescriptor1208
        '
        Me.AdxExcelFunctionDescriptor1208.FunctionName = "opt_PutCallVolRatio"
        '
        'AdxExcelFunctionDescriptor1209
        '
        Me.AdxExcelFunctionDescriptor1209.FunctionName = "opt_DeltaHistorical"
        '
        'AdxExcelFunctionDescriptor1210
        '
        Me.AdxExcelFunctionDescriptor1210.FunctionName = "opt_GammaHistorical"
        '
        'AdxExcelFunctionDescriptor1212
        '
        Me.AdxExcelFunctionDescriptor1212.FunctionName = "opt_ThetaHistorical"
        '
        'AdxExcelFunctionDescriptor1213
        '
        Me.AdxExcelFunctionDescriptor1213.FunctionName = "opt_VegaHistorical"
        '
        'AdxExcelFunctionDescriptor1214
        '
        Me.AdxExcelFunctionDescriptor1214.FunctionName = "opt_RhoHistorical"
    End Sub


End Class
