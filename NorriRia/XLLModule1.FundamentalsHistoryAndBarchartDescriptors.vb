Imports System.Net.Http
Imports RestSharp
Imports Newtonsoft.Json
Imports System.Web
Imports System.Net.Http.Headers
Imports NorriRia.Common
Imports NorriRia.Utilities
Imports LogicNP.CryptoLicensing
Imports NorriRia.Forms
Imports System.Runtime.Caching


Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor979)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor980)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor981)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor982)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor983)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor984)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor985)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor986)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor987)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor988)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor989)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor990)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor991)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor992)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor993)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor994)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor995)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor996)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor997)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor998)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor999)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1000)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1001)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1002)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1003)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1004)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1005)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1006)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1007)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1008)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1009)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1010)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1011)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1012)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1013)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1014)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1015)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1016)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1017)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1018)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1019)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1020)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1021)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1022)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1023)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1024)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1025)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1026)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1027)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1028)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1029)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1030)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1031)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1032)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1033)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1034)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1035)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1036)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1037)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1038)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1039)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1040)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1041)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1042)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1043)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1044)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1077)
        Me.AdxExcelFunctionDescriptor1077.FunctionName = "hf_FundamentalValue"
        '
        'AdxExcelFunctionDescriptor281
        '
        Me.AdxExcelFunctionDescriptor281.FunctionName = "hf_Revenue_USD"
        '
        'AdxExcelFunctionDescriptor282
        '
        Me.AdxExcelFunctionDescriptor282.FunctionName = "hf_Revenue"
        '
        'AdxExcelFunctionDescriptor283
        '
        Me.AdxExcelFunctionDescriptor283.FunctionName = "hf_Cost_of_Revenue"
        '
        'AdxExcelFunctionDescriptor284
        '
        Me.AdxExcelFunctionDescriptor284.FunctionName = "hf_Gross_Profit"
        '
        'AdxExcelFunctionDescriptor285
        '
        Me.AdxExcelFunctionDescriptor285.FunctionName = "hf_Research_and_Development_Expense"
        '
        'AdxExcelFunctionDescriptor286
        '
        Me.AdxExcelFunctionDescriptor286.FunctionName = "hf_Selling_General_and_Administrative_Expense"
        '
        'AdxExcelFunctionDescriptor287
        '
        Me.AdxExcelFunctionDescriptor287.FunctionName = "hf_Earning_Before_Interest_and_Taxes_EBIT"
        '
        'AdxExcelFunctionDescriptor288
        '
        Me.AdxExcelFunctionDescriptor288.FunctionName = "hf_Earning_Before_Interest_and_Taxes_USD"
        '
        'AdxExcelFunctionDescriptor289
        '
        Me.AdxExcelFunctionDescriptor289.FunctionName = "hf_Interest_Expense"
        '
        'AdxExcelFunctionDescriptor290
        '
        Me.AdxExcelFunctionDescriptor290.FunctionName = "hf_Earnings_before_Tax"
        '
        'AdxExcelFunctionDescriptor291
        '
        Me.AdxExcelFunctionDescriptor291.FunctionName = "hf_Income_Tax_Expense"
        '
        'AdxExcelFunctionDescriptor292
        '
        Me.AdxExcelFunctionDescriptor292.FunctionName = "hf_Net_Income"
        '
        'AdxExcelFunctionDescriptor293
        '
        Me.AdxExcelFunctionDescriptor293.FunctionName = "hf_Preferred_Dividends_Income_Statement_Impact"
        '
        'AdxExcelFunctionDescriptor294
        '
        Me.AdxExcelFunctionDescriptor294.FunctionName = "hf_Net_Income_Common_Stock"
        '
        'AdxExcelFunctionDescriptor295
        '
        Me.AdxExcelFunctionDescriptor295.FunctionName = "hf_Net_Income_Common_Stock_USD"
        '
        'AdxExcelFunctionDescriptor296
        '
        Me.AdxExcelFunctionDescriptor296.FunctionName = "hf_Net_Income_from_Discontinued_Operations"
        '
        'AdxExcelFunctionDescriptor297
        '
        Me.AdxExcelFunctionDescriptor297.FunctionName = "hf_Earnings_per_Basic_Share"
        '
        'AdxExcelFunctionDescriptor298
        '
        Me.AdxExcelFunctionDescriptor298.FunctionName = "hf_Earnings_per_Basic_Share_USD"
        '
        'AdxExcelFunctionDescriptor299
        '
        Me.AdxExcelFunctionDescriptor299.FunctionName = "hf_Earnings_per_Diluted_Share"
        '
        'AdxExcelFunctionDescriptor300
        '
        Me.AdxExcelFunctionDescriptor300.FunctionName = "hf_Weighted_Average_Shares"
        '
        'AdxExcelFunctionDescriptor301
        '
        Me.AdxExcelFunctionDescriptor301.FunctionName = "hf_Weighted_Average_Shares_Diluted"
        '
        'AdxExcelFunctionDescriptor302
        '
        Me.AdxExcelFunctionDescriptor302.FunctionName = "hf_Dividends_per_Basic_Common_Share"
        '
        'AdxExcelFunctionDescriptor303
        '
        Me.AdxExcelFunctionDescriptor303.FunctionName = "hf_Net_Cash_Flow_from_Operations"
        '
        'AdxExcelFunctionDescriptor304
        '
        Me.AdxExcelFunctionDescriptor304.FunctionName = "hf_Depreciation_Amortization_and_Accretion"
        '
        'AdxExcelFunctionDescriptor305
        '
        Me.AdxExcelFunctionDescriptor305.FunctionName = "hf_Net_Cash_Flow_from_Investing"
        '
        'AdxExcelFunctionDescriptor306
        '
        Me.AdxExcelFunctionDescriptor306.FunctionName = "hf_Capital_Expenditure"
        '
        'AdxExcelFunctionDescriptor307
        '
        Me.AdxExcelFunctionDescriptor307.FunctionName = "hf_Net_Cash_Flow_from_Financing"
        '
        'AdxExcelFunctionDescriptor308
        '
        Me.AdxExcelFunctionDescriptor308.FunctionName = "hf_Issuance_Repayment_of_Debt_Securities"
        '
        'AdxExcelFunctionDescriptor309
        '
        Me.AdxExcelFunctionDescriptor309.FunctionName = "hf_Issuance_Purchase_of_Equity_Shares"
        '
        'AdxExcelFunctionDescriptor310
        '
        Me.AdxExcelFunctionDescriptor310.FunctionName = "hf_Payment_of_Dividends_and_Other_Cash_Distributions"
        '
        'AdxExcelFunctionDescriptor311
        '
        Me.AdxExcelFunctionDescriptor311.FunctionName = "hf_Effect_of_Exchange_Rate_Changes_on_Cash"
        '
        'AdxExcelFunctionDescriptor312
        '
        Me.AdxExcelFunctionDescriptor312.FunctionName = "hf_Net_Cash_Flow_Change_in_Cash_and_Cash_Equivalents"
        '
        'AdxExcelFunctionDescriptor313
        '
        Me.AdxExcelFunctionDescriptor313.FunctionName = "hf_Total_Assets"
        '
        'AdxExcelFunctionDescriptor314
        '
        Me.AdxExcelFunctionDescriptor314.FunctionName = "hf_Current_Assets"
        '
        'AdxExcelFunctionDescriptor315
        '
        Me.AdxExcelFunctionDescriptor315.FunctionName = "hf_Assets_Non_Current"
        '
        'AdxExcelFunctionDescriptor316
        '
        Me.AdxExcelFunctionDescriptor316.FunctionName = "hf_Cash_and_Equivalents"
        '
        'AdxExcelFunctionDescriptor317
        '
        Me.AdxExcelFunctionDescriptor317.FunctionName = "hf_Cash_and_Equivalents_USD"
        '
        'AdxExcelFunctionDescriptor318
        '
        Me.AdxExcelFunctionDescriptor318.FunctionName = "hf_Trade_and_Non_Trade_Receivables"
        '
        'AdxExcelFunctionDescriptor319
        '
        Me.AdxExcelFunctionDescriptor319.FunctionName = "hf_Goodwill_and_Intangible_Assets"
        '
        'AdxExcelFunctionDescriptor320
        '
        Me.AdxExcelFunctionDescriptor320.FunctionName = "hf_Inventory"
        '
        'AdxExcelFunctionDescriptor321
        '
        Me.AdxExcelFunctionDescriptor321.FunctionName = "hf_Total_Liabilities"
        '
        'AdxExcelFunctionDescriptor322
        '
        Me.AdxExcelFunctionDescriptor322.FunctionName = "hf_Current_Liabilities"
        '
        'AdxExcelFunctionDescriptor323
        '
        Me.AdxExcelFunctionDescriptor323.FunctionName = "hf_Liabilities_Non_Current"
        '
        'AdxExcelFunctionDescriptor324
        '
        Me.AdxExcelFunctionDescriptor324.FunctionName = "hf_Total_Debt"
        '
        'AdxExcelFunctionDescriptor325
        '
        Me.AdxExcelFunctionDescriptor325.FunctionName = "hf_Total_Debt_USD"
        '
        'AdxExcelFunctionDescriptor326
        '
        Me.AdxExcelFunctionDescriptor326.FunctionName = "hf_Trade_and_Non_Trade_Payables"
        '
        'AdxExcelFunctionDescriptor327
        '
        Me.AdxExcelFunctionDescriptor327.FunctionName = "hf_Shareholders_Equity"
        '
        'AdxExcelFunctionDescriptor328
        '
        Me.AdxExcelFunctionDescriptor328.FunctionName = "hf_Shareholders_Equity_USD"
        '
        'AdxExcelFunctionDescriptor329
        '
        Me.AdxExcelFunctionDescriptor329.FunctionName = "hf_Accumulated_Retained_Earnings_Deficit"
        '
        'AdxExcelFunctionDescriptor330
        '
        Me.AdxExcelFunctionDescriptor330.FunctionName = "hf_Accumulated_Other_Comprehensive_Income"
        '
        'AdxExcelFunctionDescriptor331
        '
        Me.AdxExcelFunctionDescriptor331.FunctionName = "hf_Asset_Turnover"
        '
        'AdxExcelFunctionDescriptor332
        '
        Me.AdxExcelFunctionDescriptor332.FunctionName = "hf_Average_Assets"
        '
        'AdxExcelFunctionDescriptor333
        '
        Me.AdxExcelFunctionDescriptor333.FunctionName = "hf_Book_Value_per_Share"
        '
        'AdxExcelFunctionDescriptor334
        '
        Me.AdxExcelFunctionDescriptor334.FunctionName = "hf_Current_Ratio"
        '
        'AdxExcelFunctionDescriptor335
        '
        Me.AdxExcelFunctionDescriptor335.FunctionName = "hf_Debt_to_Equity_Ratio"
        '
        'AdxExcelFunctionDescriptor336
        '
        Me.AdxExcelFunctionDescriptor336.FunctionName = "hf_Share_Dilution_Ratio"
        '
        'AdxExcelFunctionDescriptor337
        '
        Me.AdxExcelFunctionDescriptor337.FunctionName = "hf_Dividend_Yield"
        '
        'AdxExcelFunctionDescriptor338
        '
        Me.AdxExcelFunctionDescriptor338.FunctionName = "hf_EBITDA"
        '
        'AdxExcelFunctionDescriptor339
        '
        Me.AdxExcelFunctionDescriptor339.FunctionName = "hf_EBITDA_USD"
        '
        'AdxExcelFunctionDescriptor340
        '
        Me.AdxExcelFunctionDescriptor340.FunctionName = "hf_EBITDA_Margin"
        '
        'AdxExcelFunctionDescriptor341
        '
        Me.AdxExcelFunctionDescriptor341.FunctionName = "hf_EPS_Diluted_Growth"
        '
        'AdxExcelFunctionDescriptor342
        '
        Me.AdxExcelFunctionDescriptor342.FunctionName = "hf_EPS_Growth"
        '
        'AdxExcelFunctionDescriptor343
        '
        Me.AdxExcelFunctionDescriptor343.FunctionName = "hf_Average_Equity"
        '
        'AdxExcelFunctionDescriptor344
        '
        Me.AdxExcelFunctionDescriptor344.FunctionName = "hf_Enterprise_Value"
        '
        'AdxExcelFunctionDescriptor345
        '
        Me.AdxExcelFunctionDescriptor345.FunctionName = "hf_Enterprise_Value_over_EBIT"
        '
        'AdxExcelFunctionDescriptor346
        '
        Me.AdxExcelFunctionDescriptor346.FunctionName = "hf_Enterprise_Value_over_EBITDA"
        '
        'AdxExcelFunctionDescriptor347
        '
        Me.AdxExcelFunctionDescriptor347.FunctionName = "hf_Free_Cash_Flow"
        '
        'AdxExcelFunctionDescriptor348
        '
        Me.AdxExcelFunctionDescriptor348.FunctionName = "hf_Free_Cash_Flow_per_Share"
        '
        'AdxExcelFunctionDescriptor349
        '
        Me.AdxExcelFunctionDescriptor349.FunctionName = "hf_Foreign_Currency_to_USD_Exchange_Rate"
        '
        'AdxExcelFunctionDescriptor350
        '
        Me.AdxExcelFunctionDescriptor350.FunctionName = "hf_Gross_Margin"
        '
        'AdxExcelFunctionDescriptor351
        '
        Me.AdxExcelFunctionDescriptor351.FunctionName = "hf_Financial_Leverage"
        '
        'AdxExcelFunctionDescriptor352
        '
        Me.AdxExcelFunctionDescriptor352.FunctionName = "hf_Invested_Capital"
        '
        'AdxExcelFunctionDescriptor353
        '
        Me.AdxExcelFunctionDescriptor353.FunctionName = "hf_Invested_Capital_Average"
        '
        'AdxExcelFunctionDescriptor354
        '
        Me.AdxExcelFunctionDescriptor354.FunctionName = "hf_Leverage_Ratio"
        '
        'AdxExcelFunctionDescriptor355
        '
        Me.AdxExcelFunctionDescriptor355.FunctionName = "hf_Market_Capitalization"
        '
        'AdxExcelFunctionDescriptor356
        '
        Me.AdxExcelFunctionDescriptor356.FunctionName = "hf_NCFO_Growth"
        '
        'AdxExcelFunctionDescriptor357
        '
        Me.AdxExcelFunctionDescriptor357.FunctionName = "hf_Net_Income_Growth"
        '
        'AdxExcelFunctionDescriptor358
        '
        Me.AdxExcelFunctionDescriptor358.FunctionName = "hf_Profit_Margin"
        '
        'AdxExcelFunctionDescriptor359
        '
        Me.AdxExcelFunctionDescriptor359.FunctionName = "hf_Price_Earnings_Damodaran_Method"
        '
        'AdxExcelFunctionDescriptor360
        '
        Me.AdxExcelFunctionDescriptor360.FunctionName = "hf_Price_to_Earnings_Ratio"
        '
        'AdxExcelFunctionDescriptor361
        '
        Me.AdxExcelFunctionDescriptor361.FunctionName = "hf_Price_to_Sales_Ratio"
        '
        'AdxExcelFunctionDescriptor362
        '
        Me.AdxExcelFunctionDescriptor362.FunctionName = "hf_Price_Sales_Damodaran_Method"
        '
        'AdxExcelFunctionDescriptor363
        '
        Me.AdxExcelFunctionDescriptor363.FunctionName = "hf_Price_to_Book_Value"
        '
        'AdxExcelFunctionDescriptor364
        '
        Me.AdxExcelFunctionDescriptor364.FunctionName = "hf_Revenue_Growth"
        '
        'AdxExcelFunctionDescriptor365
        '
        Me.AdxExcelFunctionDescriptor365.FunctionName = "hf_Retun_on_Invested_Capital"
        '
        'AdxExcelFunctionDescriptor366
        '
        Me.AdxExcelFunctionDescriptor366.FunctionName = "hf_Weighted_Average_Share_Growth"
        '
        'AdxExcelFunctionDescriptor367
        '
        Me.AdxExcelFunctionDescriptor367.FunctionName = "hf_Sales_per_Share"
        '
        'AdxExcelFunctionDescriptor368
        '
        Me.AdxExcelFunctionDescriptor368.FunctionName = "hf_Payout_Ratio"
        '
        'AdxExcelFunctionDescriptor369
        '
        Me.AdxExcelFunctionDescriptor369.FunctionName = "hf_Return_on_Average_Assets"
        '
        'AdxExcelFunctionDescriptor370
        '
        Me.AdxExcelFunctionDescriptor370.FunctionName = "hf_Return_on_Average_Equity"
        '
        'AdxExcelFunctionDescriptor371
        '
        Me.AdxExcelFunctionDescriptor371.FunctionName = "hf_Return_on_Sales"
        '
        'AdxExcelFunctionDescriptor372
        '
        Me.AdxExcelFunctionDescriptor372.FunctionName = "hf_Tangible_Asset_Value"
        '
        'AdxExcelFunctionDescriptor373
        '
        Me.AdxExcelFunctionDescriptor373.FunctionName = "hf_Tax_Efficiency"
        '
        'AdxExcelFunctionDescriptor374
        '
        Me.AdxExcelFunctionDescriptor374.FunctionName = "hf_Tangible_Asset_Book_Value_per_Share"
        '
        'AdxExcelFunctionDescriptor375
        '
        Me.AdxExcelFunctionDescriptor375.FunctionName = "hf_Working_Capital"
        '
        'AdxExcelFunctionDescriptor376
        '
        Me.AdxExcelFunctionDescriptor376.FunctionName = "hf_Material_Corporate_Events"
        '
        'AdxExcelFunctionDescriptor377
        '
        Me.AdxExcelFunctionDescriptor377.FunctionName = "hf_Filing_Date_to_Report_Period_Mapping"
        '
        'AdxExcelFunctionDescriptor378
        '
        Me.AdxExcelFunctionDescriptor378.FunctionName = "hf_Filing_Date_to_Report_Type_Mapping"
        '
        'AdxExcelFunctionDescriptor379
        '
        Me.AdxExcelFunctionDescriptor379.FunctionName = "hf_Share_Price_Adjusted_Close"
        '
        'AdxExcelFunctionDescriptor380
        '
        Me.AdxExcelFunctionDescriptor380.FunctionName = "hf_Share_Factor"
        '
        'AdxExcelFunctionDescriptor381
        '
        Me.AdxExcelFunctionDescriptor381.FunctionName = "hf_Shares_Basic"
        '
        'AdxExcelFunctionDescriptor382
        '
        Me.AdxExcelFunctionDescriptor382.FunctionName = "FinalLiveValueExtract"
        Me.AdxExcelFunctionDescriptor382.IsHidden = True
        '
        'AdxExcelFunctionDescriptor383
        '
        Me.AdxExcelFunctionDescriptor383.FunctionName = "GetFileNameFundamentals"
        Me.AdxExcelFunctionDescriptor383.IsHidden = True
        '
        'AdxExcelFunctionDescriptor384
        '
        Me.AdxExcelFunctionDescriptor384.FunctionName = "GetTempFolderFundamentals"
        Me.AdxExcelFunctionDescriptor384.IsHidden = True
        '
        'AdxExcelFunctionDescriptor385
        '
        Me.AdxExcelFunctionDescriptor385.FunctionName = "LineValue"
        Me.AdxExcelFunctionDescriptor385.IsHidden = True
        '
        'AdxExcelFunctionDescriptor386
        '
        Me.AdxExcelFunctionDescriptor386.FunctionName = "returnStringFromTextFind"
        Me.AdxExcelFunctionDescriptor386.IsHidden = True
        '
        'AdxExcelFunctionDescriptor387
        '
        Me.AdxExcelFunctionDescriptor387.FunctionName = "ToFindString"
        Me.AdxExcelFunctionDescriptor387.IsHidden = True
        '
        'AdxExcelFunctionDescriptor496
        '
        Me.AdxExcelFunctionDescriptor496.FunctionName = "hf_Investments"
        '
        'AdxExcelFunctionDescriptor497
        '
        Me.AdxExcelFunctionDescriptor497.FunctionName = "hf_Investments_Current"
        '
        'AdxExcelFunctionDescriptor498
        '
        Me.AdxExcelFunctionDescriptor498.FunctionName = "hf_Investments_NonCurrent"
        '
        'AdxExcelFunctionDescriptor540
        '
        Me.AdxExcelFunctionDescriptor540.FunctionName = "hf_Report_Period"
        '
        'AdxExcelFunctionDescriptor541
        '
        Me.AdxExcelFunctionDescriptor541.FunctionName = "hf_Calendar_Date"
        '
        'AdxExcelFunctionDescriptor542
        '
        Me.AdxExcelFunctionDescriptor542.FunctionName = "hf_Last_Updated"
        '
        'AdxExcelFunctionDescriptor543
        '
        Me.AdxExcelFunctionDescriptor543.FunctionName = "hf_Date_Key"
        '
        'AdxExcelFunctionDescriptor579
        '
        Me.AdxExcelFunctionDescriptor579.FunctionName = "hf_Operating_Expenses"
        '
        'AdxExcelFunctionDescriptor580
        '
        Me.AdxExcelFunctionDescriptor580.FunctionName = "hf_Operating_Income"
        '
        'AdxExcelFunctionDescriptor581
        '
        Me.AdxExcelFunctionDescriptor581.FunctionName = "hf_Consolidated_Income"
        '
        'AdxExcelFunctionDescriptor674
        '
        Me.AdxExcelFunctionDescriptor674.FunctionName = "hf_Net_Income_to_Non_Controlling_Interests"
        '
        'AdxExcelFunctionDescriptor675
        '
        Me.AdxExcelFunctionDescriptor675.FunctionName = "hf_Share_Based_Compensation"
        '
        'AdxExcelFunctionDescriptor676
        '
        Me.AdxExcelFunctionDescriptor676.FunctionName = "hf_Net_Cash_Flow_Business_Acquisitions_and_Disposals"
        '
        'AdxExcelFunctionDescriptor677
        '
        Me.AdxExcelFunctionDescriptor677.FunctionName = "hf_Net_Cash_Flow_Investment_Acquisitions_and_Disposals"
        '
        'AdxExcelFunctionDescriptor678
        '
        Me.AdxExcelFunctionDescriptor678.FunctionName = "hf_Debt_Current"
        '
        'AdxExcelFunctionDescriptor679
        '
        Me.AdxExcelFunctionDescriptor679.FunctionName = "hf_Debt_Non_Current"
        '
        'AdxExcelFunctionDescriptor680
        '
        Me.AdxExcelFunctionDescriptor680.FunctionName = "hf_Deferred_Revenue"
        '
        'AdxExcelFunctionDescriptor681
        '
        Me.AdxExcelFunctionDescriptor681.FunctionName = "hf_Deposit_Liabilities"
        '
        'AdxExcelFunctionDescriptor682
        '
        Me.AdxExcelFunctionDescriptor682.FunctionName = "hf_Property_Plant_Equipment_Net"
        '
        'AdxExcelFunctionDescriptor683
        '
        Me.AdxExcelFunctionDescriptor683.FunctionName = "hf_Tax_Assets"
        '
        'AdxExcelFunctionDescriptor684
        '
        Me.AdxExcelFunctionDescriptor684.FunctionName = "hf_Tax_Liabilities"
        '
        'AdxExcelFunctionDescriptor851
        '
        Me.AdxExcelFunctionDescriptor851.FunctionName = "hf_Long_Term_Debt"
        '
        'AdxExcelFunctionDescriptor852
        '
        Me.AdxExcelFunctionDescriptor852.FunctionName = "hf_Diluted_EPS_from_Continuing_Operations"
        '
        'AdxExcelFunctionDescriptor853
        '
        Me.AdxExcelFunctionDescriptor853.FunctionName = "hf_Inventories_Adjustments_and_Allowances"
        '
        'AdxExcelFunctionDescriptor854
        '
        Me.AdxExcelFunctionDescriptor854.FunctionName = "hf_Net_Income_from_Continuing_Operations"
        '
        'AdxExcelFunctionDescriptor855
        '
        Me.AdxExcelFunctionDescriptor855.FunctionName = "hf_Inventory_Valuation_Method"
        '
        'AdxExcelFunctionDescriptor856
        '
        Me.AdxExcelFunctionDescriptor856.FunctionName = "hf_Pre_Tax_Income_EBT"
        '
        'AdxExcelFunctionDescriptor857
        '
        Me.AdxExcelFunctionDescriptor857.FunctionName = "hf_Preferred_Shares"
        '
        'AdxExcelFunctionDescriptor858
        '
        Me.AdxExcelFunctionDescriptor858.FunctionName = "hf_Domestic_Sales"
        '
        'AdxExcelFunctionDescriptor859
        '
        Me.AdxExcelFunctionDescriptor859.FunctionName = "hf_Gross_Fixed_Assets_Plant_Property_and_Equipment"
        '
        'AdxExcelFunctionDescriptor860
        '
        Me.AdxExcelFunctionDescriptor860.FunctionName = "hf_Finished_Goods"
        '
        'AdxExcelFunctionDescriptor861
        '
        Me.AdxExcelFunctionDescriptor861.FunctionName = "hf_Basic_EPS_from_Continuing_Operations"
        '
        'AdxExcelFunctionDescriptor862
        '
        Me.AdxExcelFunctionDescriptor862.FunctionName = "hf_Gross_Profit_Margin_Profit_Margin_after_CGS"
        '
        'AdxExcelFunctionDescriptor863
        '
        Me.AdxExcelFunctionDescriptor863.FunctionName = "hf_Revenue_per_Dollar_Common_Equity"
        '
        'AdxExcelFunctionDescriptor864
        '
        Me.AdxExcelFunctionDescriptor864.FunctionName = "hf_Basic_Normalized_Net_Income_Share"
        '
        'AdxExcelFunctionDescriptor865
        '
        Me.AdxExcelFunctionDescriptor865.FunctionName = "hf_Operating_Gains_Losses"
        '
        'AdxExcelFunctionDescriptor866
        '
        Me.AdxExcelFunctionDescriptor866.FunctionName = "hf_Purchased_Components"
        '
        'AdxExcelFunctionDescriptor867
        '
        Me.AdxExcelFunctionDescriptor867.FunctionName = "hf_Extraordinary_Gains_Losses"
        '
        'AdxExcelFunctionDescriptor868
        '
        Me.AdxExcelFunctionDescriptor868.FunctionName = "hf_Other_Receivable"
        '
        'AdxExcelFunctionDescriptor869
        '
        Me.AdxExcelFunctionDescriptor869.FunctionName = "hf_Net_Cash_from_Discontinued_Operations"
        '
        'AdxExcelFunctionDescriptor870
        '
        Me.AdxExcelFunctionDescriptor870.FunctionName = "hf_Total_Liabilities_and_Stock_Equity"
        '
        'AdxExcelFunctionDescriptor871
        '
        Me.AdxExcelFunctionDescriptor871.FunctionName = "hf_Cash_Flow_per_Share"
        '
        'AdxExcelFunctionDescriptor872
        '
        Me.AdxExcelFunctionDescriptor872.FunctionName = "hf_Diluted_EPS_from_Tax_Loss_Carry_Forward"
        '
        'AdxExcelFunctionDescriptor873
        '
        Me.AdxExcelFunctionDescriptor873.FunctionName = "hf_Total_Fixed_Assets"
        '
        'AdxExcelFunctionDescriptor874
        '
        Me.AdxExcelFunctionDescriptor874.FunctionName = "hf_Normalized_Income"
        '
        'AdxExcelFunctionDescriptor875
        '
        Me.AdxExcelFunctionDescriptor875.FunctionName = "hf_Revenue_to_Assets"
        '
        'AdxExcelFunctionDescriptor876
        '
        Me.AdxExcelFunctionDescriptor876.FunctionName = "hf_Non_Current_Deferred_Income_Taxes"
        '
        'AdxExcelFunctionDescriptor877
        '
        Me.AdxExcelFunctionDescriptor877.FunctionName = "hf_Normalized_Income_per_Employee"
        '
        'AdxExcelFunctionDescriptor878
        '
        Me.AdxExcelFunctionDescriptor878.FunctionName = "hf_Long_Term_Debt_per_Share"
        '
        'AdxExcelFunctionDescriptor879
        '
        Me.AdxExcelFunctionDescriptor879.FunctionName = "hf_Income_from_Tax_Loss_Carry_Forward"
        '
        'AdxExcelFunctionDescriptor880
        '
        Me.AdxExcelFunctionDescriptor880.FunctionName = "hf_Pre_Tax_Profit_Indicator"
        '
        'AdxExcelFunctionDescriptor881
        '
        Me.AdxExcelFunctionDescriptor881.FunctionName = "hf_Treasury_Shares"
        '
        'AdxExcelFunctionDescriptor882
        '
        Me.AdxExcelFunctionDescriptor882.FunctionName = "hf_Debt_Equity_Indicator"
        '
        'AdxExcelFunctionDescriptor883
        '
        Me.AdxExcelFunctionDescriptor883.FunctionName = "hf_Operating_Income_After_Depreciation"
        '
        'AdxExcelFunctionDescriptor884
        '
        Me.AdxExcelFunctionDescriptor884.FunctionName = "hf_Notes_Payable"
        '
        'AdxExcelFunctionDescriptor885
        '
        Me.AdxExcelFunctionDescriptor885.FunctionName = "hf_Depreciation"
        '
        'AdxExcelFunctionDescriptor886
        '
        Me.AdxExcelFunctionDescriptor886.FunctionName = "hf_Cash_at_Beginning_of_Period"
        '
        'AdxExcelFunctionDescriptor887
        '
        Me.AdxExcelFunctionDescriptor887.FunctionName = "hf_Asset_Turn_Over_Indicator"
        '
        'AdxExcelFunctionDescriptor888
        '
        Me.AdxExcelFunctionDescriptor888.FunctionName = "hf_Working_Capital_as_a_Percentage_of_Equity"
        '
        'AdxExcelFunctionDescriptor889
        '
        Me.AdxExcelFunctionDescriptor889.FunctionName = "hf_Number_of_Part_Time_Employees"
        '
        'AdxExcelFunctionDescriptor890
        '
        Me.AdxExcelFunctionDescriptor890.FunctionName = "hf_Interest_as_a_Percentage_of_Invested_Capital"
        '
        'AdxExcelFunctionDescriptor891
        '
        Me.AdxExcelFunctionDescriptor891.FunctionName = "hf_Normalized_Return_on_Invested_Capital"
        '
        'AdxExcelFunctionDescriptor892
        '
        Me.AdxExcelFunctionDescriptor892.FunctionName = "hf_Price_Free_Cash_Indicator"
        '
        'AdxExcelFunctionDescriptor893
        '
        Me.AdxExcelFunctionDescriptor893.FunctionName = "hf_Basic_EPS_from_Total_Operations"
        '
        'AdxExcelFunctionDescriptor894
        '
        Me.AdxExcelFunctionDescriptor894.FunctionName = "hf_Normalized_Net_Profit_Margin"
        '
        'AdxExcelFunctionDescriptor895
        '
        Me.AdxExcelFunctionDescriptor895.FunctionName = "hf_Increase_Decrease_in_Payables"
        '
        'AdxExcelFunctionDescriptor896
        '
        Me.AdxExcelFunctionDescriptor896.FunctionName = "hf_Repurchase_of_Capital_Stock"
        '
        'AdxExcelFunctionDescriptor897
        '
        Me.AdxExcelFunctionDescriptor897.FunctionName = "hf_Pre_Tax_Profit_Margin"
        '
        'AdxExcelFunctionDescriptor898
        '
        Me.AdxExcelFunctionDescriptor898.FunctionName = "hf_Other_Fixed_Assets"
        '
        'AdxExcelFunctionDescriptor899
        '
        Me.AdxExcelFunctionDescriptor899.FunctionName = "hf_Diluted_EPS_from_Other_Gains_Losses"
        '
        'AdxExcelFunctionDescriptor900
        '
        Me.AdxExcelFunctionDescriptor900.FunctionName = "hf_Increase_Decrease_in_Other_Current_Assets"
        '
        'AdxExcelFunctionDescriptor901
        '
        Me.AdxExcelFunctionDescriptor901.FunctionName = "hf_Restricted_Cash"
        '
        'AdxExcelFunctionDescriptor902
        '
        Me.AdxExcelFunctionDescriptor902.FunctionName = "hf_Sale_of_Property_Plant_Equipment"
        '
        'AdxExcelFunctionDescriptor903
        '
        Me.AdxExcelFunctionDescriptor903.FunctionName = "hf_Special_Income_Charges"
        '
        'AdxExcelFunctionDescriptor904
        '
        Me.AdxExcelFunctionDescriptor904.FunctionName = "hf_Dividends_Paid_per_Share_Year_to_Date"
        '
        'AdxExcelFunctionDescriptor905
        '
        Me.AdxExcelFunctionDescriptor905.FunctionName = "hf_Quick_Ratio"
        '
        'AdxExcelFunctionDescriptor906
        '
        Me.AdxExcelFunctionDescriptor906.FunctionName = "hf_Close_Price_Earnings_Ratio"
        '
        'AdxExcelFunctionDescriptor907
        '
        Me.AdxExcelFunctionDescriptor907.FunctionName = "hf_Other_Current_Assets"
        '
        'AdxExcelFunctionDescriptor908
        '
        Me.AdxExcelFunctionDescriptor908.FunctionName = "hf_Basic_EPS_from_Extraordinary_Income"
        '
        'AdxExcelFunctionDescriptor909
        '
        Me.AdxExcelFunctionDescriptor909.FunctionName = "hf_Prepaid_Expenses"
        '
        'AdxExcelFunctionDescriptor910
        '
        Me.AdxExcelFunctionDescriptor910.FunctionName = "hf_Machinery_Furniture_and_Equipment"
        '
        'AdxExcelFunctionDescriptor911
        '
        Me.AdxExcelFunctionDescriptor911.FunctionName = "hf_Other_Gains_Losses"
        '
        'AdxExcelFunctionDescriptor912
        '
        Me.AdxExcelFunctionDescriptor912.FunctionName = "hf_Increase_Decrease_in_Receivables"
        '
        'AdxExcelFunctionDescriptor913
        '
        Me.AdxExcelFunctionDescriptor913.FunctionName = "hf_Interest_Coverage_from_Continuing_Operations"
        '
        'AdxExcelFunctionDescriptor914
        '
        Me.AdxExcelFunctionDescriptor914.FunctionName = "hf_Income_per_Employee"
        '
        'AdxExcelFunctionDescriptor915
        '
        Me.AdxExcelFunctionDescriptor915.FunctionName = "hf_Net_Income_Loss"
        '
        'AdxExcelFunctionDescriptor916
        '
        Me.AdxExcelFunctionDescriptor916.FunctionName = "hf_Sales_per_Dollar_Inventory"
        '
        'AdxExcelFunctionDescriptor917
        '
        Me.AdxExcelFunctionDescriptor917.FunctionName = "hf_Current_Assets_per_Share"
        '
        'AdxExcelFunctionDescriptor918
        '
        Me.AdxExcelFunctionDescriptor918.FunctionName = "hf_Preferred_Securities_of_Subsidiary_Trust"
        '
        'AdxExcelFunctionDescriptor919
        '
        Me.AdxExcelFunctionDescriptor919.FunctionName = "hf_Low_Price_Earnings_Ratio"
        '
        'AdxExcelFunctionDescriptor920
        '
        Me.AdxExcelFunctionDescriptor920.FunctionName = "hf_Increase_Decrease_in_Inventories"
        '
        'AdxExcelFunctionDescriptor921
        '
        Me.AdxExcelFunctionDescriptor921.FunctionName = "hf_Advertising"
        '
        'AdxExcelFunctionDescriptor922
        '
        Me.AdxExcelFunctionDescriptor922.FunctionName = "hf_Price_Indicator"
        '
        'AdxExcelFunctionDescriptor923
        '
        Me.AdxExcelFunctionDescriptor923.FunctionName = "hf_Revenue_per_Dollar_Invested_Capital"
        '
        'AdxExcelFunctionDescriptor924
        '
        Me.AdxExcelFunctionDescriptor924.FunctionName = "hf_Long_Term_Debt_to_Total_Capital"
        '
        'AdxExcelFunctionDescriptor925
        '
        Me.AdxExcelFunctionDescriptor925.FunctionName = "hf_Current_Liabilities_per_Share"
        '
        'AdxExcelFunctionDescriptor926
        '
        Me.AdxExcelFunctionDescriptor926.FunctionName = "hf_Raw_Materials"
        '
        'AdxExcelFunctionDescriptor927
        '
        Me.AdxExcelFunctionDescriptor927.FunctionName = "hf_Cash_from_Disc_Investing_Activities"
        '
        'AdxExcelFunctionDescriptor928
        '
        Me.AdxExcelFunctionDescriptor928.FunctionName = "hf_Work_in_Progress"
        '
        'AdxExcelFunctionDescriptor929
        '
        Me.AdxExcelFunctionDescriptor929.FunctionName = "hf_Purchase_of_Long_Term_Investments"
        '
        'AdxExcelFunctionDescriptor930
        '
        Me.AdxExcelFunctionDescriptor930.FunctionName = "hf_Preferred_Equity_Outside_Stock_Equity"
        '
        'AdxExcelFunctionDescriptor931
        '
        Me.AdxExcelFunctionDescriptor931.FunctionName = "hf_Diluted_EPS_from_Discontinued_Operations"
        '
        'AdxExcelFunctionDescriptor932
        '
        Me.AdxExcelFunctionDescriptor932.FunctionName = "hf_Normalized_Return_on_Stock_Equity"
        '
        'AdxExcelFunctionDescriptor933
        '
        Me.AdxExcelFunctionDescriptor933.FunctionName = "hf_Normalized_Low_Price_Earnings_Ratio"
        '
        'AdxExcelFunctionDescriptor934
        '
        Me.AdxExcelFunctionDescriptor934.FunctionName = "hf_Minority_Interest"
        '
        'AdxExcelFunctionDescriptor935
        '
        Me.AdxExcelFunctionDescriptor935.FunctionName = "hf_Earnings_Indicator"
        '
        'AdxExcelFunctionDescriptor936
        '
        Me.AdxExcelFunctionDescriptor936.FunctionName = "hf_Income_Restructuring_and_MandA"
        '
        'AdxExcelFunctionDescriptor937
        '
        Me.AdxExcelFunctionDescriptor937.FunctionName = "hf_Loans_Receivable"
        '
        'AdxExcelFunctionDescriptor938
        '
        Me.AdxExcelFunctionDescriptor938.FunctionName = "hf_Issuance_of_Debt"
        '
        'AdxExcelFunctionDescriptor939
        '
        Me.AdxExcelFunctionDescriptor939.FunctionName = "hf_Land_and_Improvements"
        '
        'AdxExcelFunctionDescriptor940
        '
        Me.AdxExcelFunctionDescriptor940.FunctionName = "hf_Increase_Decrease_in_Other_Working_Capital"
        '
        'AdxExcelFunctionDescriptor941
        '
        Me.AdxExcelFunctionDescriptor941.FunctionName = "hf_Cumulative_Translation_Adjustment"
        '
        'AdxExcelFunctionDescriptor942
        '
        Me.AdxExcelFunctionDescriptor942.FunctionName = "hf_Cost_in_Excess"
        '
        'AdxExcelFunctionDescriptor943
        '
        Me.AdxExcelFunctionDescriptor943.FunctionName = "hf_Shares_Outstanding_Common_Class_Only"
        '
        'AdxExcelFunctionDescriptor944
        '
        Me.AdxExcelFunctionDescriptor944.FunctionName = "hf_Diluted_EPS_from_Extraordinary_Income"
        '
        'AdxExcelFunctionDescriptor945
        '
        Me.AdxExcelFunctionDescriptor945.FunctionName = "hf_Cash_as_a_Percentage_of_Revenue"
        '
        'AdxExcelFunctionDescriptor946
        '
        Me.AdxExcelFunctionDescriptor946.FunctionName = "hf_Accrued_Expenses"
        '
        'AdxExcelFunctionDescriptor947
        '
        Me.AdxExcelFunctionDescriptor947.FunctionName = "hf_Diluted_EPS_from_Total_Operations_Year_to_Date"
        '
        'AdxExcelFunctionDescriptor948
        '
        Me.AdxExcelFunctionDescriptor948.FunctionName = "hf_Amortization_of_Intangibles"
        '
        'AdxExcelFunctionDescriptor949
        '
        Me.AdxExcelFunctionDescriptor949.FunctionName = "hf_Current_Deferred_Income_Taxes"
        '
        'AdxExcelFunctionDescriptor950
        '
        Me.AdxExcelFunctionDescriptor950.FunctionName = "hf_Inventory_as_Percentage_Revenue"
        '
        'AdxExcelFunctionDescriptor951
        '
        Me.AdxExcelFunctionDescriptor951.FunctionName = "hf_Building_and_Improvements"
        '
        'AdxExcelFunctionDescriptor952
        '
        Me.AdxExcelFunctionDescriptor952.FunctionName = "hf_Net_cash_from_Continuing_Operations"
        '
        'AdxExcelFunctionDescriptor953
        '
        Me.AdxExcelFunctionDescriptor953.FunctionName = "hf_Construction_in_Progress"
        '
        'AdxExcelFunctionDescriptor954
        '
        Me.AdxExcelFunctionDescriptor954.FunctionName = "hf_Other_Financing_Charges_Net"
        '
        'AdxExcelFunctionDescriptor955
        '
        Me.AdxExcelFunctionDescriptor955.FunctionName = "hf_Accumulated_Depreciation_and_Depletion"
        '
        'AdxExcelFunctionDescriptor956
        '
        Me.AdxExcelFunctionDescriptor956.FunctionName = "hf_Return_Equity_Indicator"
        '
        'AdxExcelFunctionDescriptor957
        '
        Me.AdxExcelFunctionDescriptor957.FunctionName = "hf_Auditors_Report_Aud_Name_and_Aud_Op"
        '
        'AdxExcelFunctionDescriptor958
        '
        Me.AdxExcelFunctionDescriptor958.FunctionName = "hf_Revenue_per_Dollar_Cash"
        '
        'AdxExcelFunctionDescriptor959
        '
        Me.AdxExcelFunctionDescriptor959.FunctionName = "hf_Basic_EPS_from_Cumulative_Effect_of_Accounting_chg"
        '
        'AdxExcelFunctionDescriptor960
        '
        Me.AdxExcelFunctionDescriptor960.FunctionName = "hf_Net_Change_in_Cash_and_Cash_Equivalents"
        '
        'AdxExcelFunctionDescriptor961
        '
        Me.AdxExcelFunctionDescriptor961.FunctionName = "hf_Price_Cash_Flow_Ratio"
        '
        'AdxExcelFunctionDescriptor962
        '
        Me.AdxExcelFunctionDescriptor962.FunctionName = "hf_Long_Term_Debt_as_Percentage_of_Invested_Capital"
        '
        'AdxExcelFunctionDescriptor963
        '
        Me.AdxExcelFunctionDescriptor963.FunctionName = "hf_Price_Cash_Indicator"
        '
        'AdxExcelFunctionDescriptor964
        '
        Me.AdxExcelFunctionDescriptor964.FunctionName = "hf_Revenues_Year_to_Date"
        '
        'AdxExcelFunctionDescriptor965
        '
        Me.AdxExcelFunctionDescriptor965.FunctionName = "hf_RandD_Expense_as_Percentage_of_Revenue"
        '
        'AdxExcelFunctionDescriptor966
        '
        Me.AdxExcelFunctionDescriptor966.FunctionName = "hf_Other_Inventories"
        '
        'AdxExcelFunctionDescriptor967
        '
        Me.AdxExcelFunctionDescriptor967.FunctionName = "hf_Level_Rate_Indicator"
        '
        'AdxExcelFunctionDescriptor968
        '
        Me.AdxExcelFunctionDescriptor968.FunctionName = "hf_Adjustments_to_Revenue"
        '
        'AdxExcelFunctionDescriptor969
        '
        Me.AdxExcelFunctionDescriptor969.FunctionName = "hf_Total_Liabilities_as_a_Percentage_of_Total_Assets"
        '
        'AdxExcelFunctionDescriptor970
        '
        Me.AdxExcelFunctionDescriptor970.FunctionName = "hf_Foreign_Sales"
        '
        'AdxExcelFunctionDescriptor971
        '
        Me.AdxExcelFunctionDescriptor971.FunctionName = "hf_Interest_Income"
        '
        'AdxExcelFunctionDescriptor972
        '
        Me.AdxExcelFunctionDescriptor972.FunctionName = "hf_Intangibles_as_Percentage_Book_Value"
        '
        'AdxExcelFunctionDescriptor973
        '
        Me.AdxExcelFunctionDescriptor973.FunctionName = "hf_Issuance_of_Capital_Stock"
        '
        'AdxExcelFunctionDescriptor974
        '
        Me.AdxExcelFunctionDescriptor974.FunctionName = "hf_Net_Profit_Indicator"
        '
        'AdxExcelFunctionDescriptor975
        '
        Me.AdxExcelFunctionDescriptor975.FunctionName = "hf_Long_Term_Debt_as_Percentage_of_Total_Liabilities"
        '
        'AdxExcelFunctionDescriptor976
        '
        Me.AdxExcelFunctionDescriptor976.FunctionName = "hf_Effective_Tax_Rate"
        '
        'AdxExcelFunctionDescriptor977
        '
        Me.AdxExcelFunctionDescriptor977.FunctionName = "hf_Sales_per_Employee"
        '
        'AdxExcelFunctionDescriptor978
        '
        Me.AdxExcelFunctionDescriptor978.FunctionName = "hf_Other_Investing_Changes_Net"
        '
        'AdxExcelFunctionDescriptor979
        '
        Me.AdxExcelFunctionDescriptor979.FunctionName = "hf_Cash_per_Share"
        '
        'AdxExcelFunctionDescriptor980
        '
        Me.AdxExcelFunctionDescriptor980.FunctionName = "hf_Depreciation_Unreconciled"
        '
        'AdxExcelFunctionDescriptor981
        '
        Me.AdxExcelFunctionDescriptor981.FunctionName = "hf_Auditors_Name_Aud_Name_and_Aud_op"
        '
        'AdxExcelFunctionDescriptor982
        '
        Me.AdxExcelFunctionDescriptor982.FunctionName = "hf_Sale_of_Short_Term_Investments"
        '
        'AdxExcelFunctionDescriptor983
        '
        Me.AdxExcelFunctionDescriptor983.FunctionName = "hf_Accrued_Liabilities"
        '
        'AdxExcelFunctionDescriptor984
        '
        Me.AdxExcelFunctionDescriptor984.FunctionName = "hf_Diluted_EPS_from_Total_Operations"
        '
        'AdxExcelFunctionDescriptor985
        '
        Me.AdxExcelFunctionDescriptor985.FunctionName = "hf_Receivables_as_a_Percentage_of_Revenue"
        '
        'AdxExcelFunctionDescriptor986
        '
        Me.AdxExcelFunctionDescriptor986.FunctionName = "hf_Other_Income_Net"
        '
        'AdxExcelFunctionDescriptor987
        '
        Me.AdxExcelFunctionDescriptor987.FunctionName = "hf_High_price_Earnings_Ratio"
        '
        'AdxExcelFunctionDescriptor988
        '
        Me.AdxExcelFunctionDescriptor988.FunctionName = "hf_Price_Book_Indicator"
        '
        'AdxExcelFunctionDescriptor989
        '
        Me.AdxExcelFunctionDescriptor989.FunctionName = "hf_Income_from_Cumulative_Effect_of_Accounting_chg"
        '
        'AdxExcelFunctionDescriptor990
        '
        Me.AdxExcelFunctionDescriptor990.FunctionName = "hf_Price_Free_Cash_Flow_Ratio"
        '
        'AdxExcelFunctionDescriptor991
        '
        Me.AdxExcelFunctionDescriptor991.FunctionName = "hf_Other_Special_Charges"
        '
        'AdxExcelFunctionDescriptor992
        '
        Me.AdxExcelFunctionDescriptor992.FunctionName = "hf_Diluted_EPS_from_Cumulative_Effect_of_Accounting_chg"
        '
        'AdxExcelFunctionDescriptor993
        '
        Me.AdxExcelFunctionDescriptor993.FunctionName = "hf_Common_Stock_Equity"
        '
        'AdxExcelFunctionDescriptor994
        '
        Me.AdxExcelFunctionDescriptor994.FunctionName = "hf_Purchase_of_Short_Term_Investments"
        '
        'AdxExcelFunctionDescriptor995
        '
        Me.AdxExcelFunctionDescriptor995.FunctionName = "hf_Total_Common_Shares_Outstanding"
        '
        'AdxExcelFunctionDescriptor996
        '
        Me.AdxExcelFunctionDescriptor996.FunctionName = "hf_Earnings_from_Equity_Interest"
        '
        'AdxExcelFunctionDescriptor997
        '
        Me.AdxExcelFunctionDescriptor997.FunctionName = "hf_Price_to_Tangible_Book_Ratio"
        '
        'AdxExcelFunctionDescriptor998
        '
        Me.AdxExcelFunctionDescriptor998.FunctionName = "hf_Number_of_Days_Cost_of_Goods_Sold_in_Inventory"
        '
        'AdxExcelFunctionDescriptor999
        '
        Me.AdxExcelFunctionDescriptor999.FunctionName = "hf_Normalized_Return_on_Assets"
        '
        'AdxExcelFunctionDescriptor1000
        '
        Me.AdxExcelFunctionDescriptor1000.FunctionName = "hf_Research_and_Development_Expense_as_Percentage_of_Revenue"
        '
        'AdxExcelFunctionDescriptor1001
        '
        Me.AdxExcelFunctionDescriptor1001.FunctionName = "hf_Treasury_Stock"
        '
        'AdxExcelFunctionDescriptor1002
        '
        Me.AdxExcelFunctionDescriptor1002.FunctionName = "hf_Increase_Decrease_in_Prepaid_Expenses"
        '
        'AdxExcelFunctionDescriptor1003
        '
        Me.AdxExcelFunctionDescriptor1003.FunctionName = "hf_Total_Ordinary_Shares"
        '
        'AdxExcelFunctionDescriptor1004
        '
        Me.AdxExcelFunctionDescriptor1004.FunctionName = "hf_Post_Tax_Profit_Indicator"
        '
        'AdxExcelFunctionDescriptor1005
        '
        Me.AdxExcelFunctionDescriptor1005.FunctionName = "hf_Additional_Paid_in_Capital"
        '
        'AdxExcelFunctionDescriptor1006
        '
        Me.AdxExcelFunctionDescriptor1006.FunctionName = "hf_Cash_from_Disc_Financing_Activities"
        '
        'AdxExcelFunctionDescriptor1007
        '
        Me.AdxExcelFunctionDescriptor1007.FunctionName = "hf_Other_Non_Current_Assets"
        '
        'AdxExcelFunctionDescriptor1008
        '
        Me.AdxExcelFunctionDescriptor1008.FunctionName = "hf_Basic_EPS_from_Discontinued_Operations"
        '
        'AdxExcelFunctionDescriptor1009
        '
        Me.AdxExcelFunctionDescriptor1009.FunctionName = "hf_Sales_Indicator"
        '
        'AdxExcelFunctionDescriptor1010
        '
        Me.AdxExcelFunctionDescriptor1010.FunctionName = "hf_Cash_at_End_of_Period"
        '
        'AdxExcelFunctionDescriptor1011
        '
        Me.AdxExcelFunctionDescriptor1011.FunctionName = "hf_Accounts_Receivable"
        '
        'AdxExcelFunctionDescriptor1012
        '
        Me.AdxExcelFunctionDescriptor1012.FunctionName = "hf_Long_Term_Debt_to_Equity_Ratio"
        '
        'AdxExcelFunctionDescriptor1013
        '
        Me.AdxExcelFunctionDescriptor1013.FunctionName = "hf_Price_Sales_Indicator"
        '
        'AdxExcelFunctionDescriptor1014
        '
        Me.AdxExcelFunctionDescriptor1014.FunctionName = "hf_Working_Capital_per_Share"
        '
        'AdxExcelFunctionDescriptor1015
        '
        Me.AdxExcelFunctionDescriptor1015.FunctionName = "hf_Cash_Flow"
        '
        'AdxExcelFunctionDescriptor1016
        '
        Me.AdxExcelFunctionDescriptor1016.FunctionName = "hf_Extraordinary_Income_Losses"
        '
        'AdxExcelFunctionDescriptor1017
        '
        Me.AdxExcelFunctionDescriptor1017.FunctionName = "hf_SGandA_Expense_as_Percentage_of_Revenue"
        '
        'AdxExcelFunctionDescriptor1018
        '
        Me.AdxExcelFunctionDescriptor1018.FunctionName = "hf_Sales_per_Dollar_Receivables"
        '
        'AdxExcelFunctionDescriptor1019
        '
        Me.AdxExcelFunctionDescriptor1019.FunctionName = "hf_Income_Acquired_in_Process_RandD"
        '
        'AdxExcelFunctionDescriptor1020
        '
        Me.AdxExcelFunctionDescriptor1020.FunctionName = "hf_Preferred_Stock_Equity"
        '
        'AdxExcelFunctionDescriptor1021
        '
        Me.AdxExcelFunctionDescriptor1021.FunctionName = "hf_Sale_of_Long_Term_Investments"
        '
        'AdxExcelFunctionDescriptor1022
        '
        Me.AdxExcelFunctionDescriptor1022.FunctionName = "hf_Other_Non_Cash_Items"
        '
        'AdxExcelFunctionDescriptor1023
        '
        Me.AdxExcelFunctionDescriptor1023.FunctionName = "hf_Short_Term_Debt"
        '
        'AdxExcelFunctionDescriptor1024
        '
        Me.AdxExcelFunctionDescriptor1024.FunctionName = "hf_Basic_EPS_from_Other_Gains_Losses"
        '
        'AdxExcelFunctionDescriptor1025
        '
        Me.AdxExcelFunctionDescriptor1025.FunctionName = "hf_Deferred_Income_Taxes"
        '
        'AdxExcelFunctionDescriptor1026
        '
        Me.AdxExcelFunctionDescriptor1026.FunctionName = "hf_Capital_Lease_Obligations"
        '
        'AdxExcelFunctionDescriptor1027
        '
        Me.AdxExcelFunctionDescriptor1027.FunctionName = "hf_Basic_EPS_from_Tax_Loss_Carry_Forward"
        '
        'AdxExcelFunctionDescriptor1028
        '
        Me.AdxExcelFunctionDescriptor1028.FunctionName = "hf_Revenue_per_Dollar_Plant_Net"
        '
        'AdxExcelFunctionDescriptor1029
        '
        Me.AdxExcelFunctionDescriptor1029.FunctionName = "hf_Receivable_Turnover"
        '
        'AdxExcelFunctionDescriptor1030
        '
        Me.AdxExcelFunctionDescriptor1030.FunctionName = "hf_Amortization"
        '
        'AdxExcelFunctionDescriptor1031
        '
        Me.AdxExcelFunctionDescriptor1031.FunctionName = "hf_Working_Capital_as_Percentage_of_Price"
        '
        'AdxExcelFunctionDescriptor1032
        '
        Me.AdxExcelFunctionDescriptor1032.FunctionName = "hf_Common_par"
        '
        'AdxExcelFunctionDescriptor1033
        '
        Me.AdxExcelFunctionDescriptor1033.FunctionName = "hf_Diluted_EPS_Total"
        '
        'AdxExcelFunctionDescriptor1034
        '
        Me.AdxExcelFunctionDescriptor1034.FunctionName = "hf_Net_Income_from_Total_Operations"
        '
        'AdxExcelFunctionDescriptor1035
        '
        Me.AdxExcelFunctionDescriptor1035.FunctionName = "hf_Total_Assets_per_Share"
        '
        'AdxExcelFunctionDescriptor1036
        '
        Me.AdxExcelFunctionDescriptor1036.FunctionName = "hf_Cost_of_Sales"
        '
        'AdxExcelFunctionDescriptor1037
        '
        Me.AdxExcelFunctionDescriptor1037.FunctionName = "hf_Currency_Rate_Indicator"
        '
        'AdxExcelFunctionDescriptor1038
        '
        Me.AdxExcelFunctionDescriptor1038.FunctionName = "hf_Post_Tax_Profit_Margin"
        '
        'AdxExcelFunctionDescriptor1039
        '
        Me.AdxExcelFunctionDescriptor1039.FunctionName = "hf_Excise_Taxes"
        '
        'AdxExcelFunctionDescriptor1040
        '
        Me.AdxExcelFunctionDescriptor1040.FunctionName = "hf_Inventory_Turnover"
        '
        'AdxExcelFunctionDescriptor1041
        '
        Me.AdxExcelFunctionDescriptor1041.FunctionName = "hf_Increase_Decrease_in_Other_Current_Liabilities"
        '
        'AdxExcelFunctionDescriptor1042
        '
        Me.AdxExcelFunctionDescriptor1042.FunctionName = "hf_Gross_Profit_Indicator"
        '
        'AdxExcelFunctionDescriptor1043
        '
        Me.AdxExcelFunctionDescriptor1043.FunctionName = "hf_Number_of_Employees"
        '
        'AdxExcelFunctionDescriptor1044
        '
        Me.AdxExcelFunctionDescriptor1044.FunctionName = "hf_Earnings_per_Share_Indicator"
        '
        'AdxExcelFunctionCategory_NorriRia_RealTime_BarChart
        '
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.CategoryName = "Sellarix RealTime Barchart"
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor244)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor245)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor246)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor247)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor248)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor249)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor250)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor251)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor252)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor253)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor254)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor255)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor256)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor257)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor258)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor259)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor260)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor261)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor262)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor263)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor264)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor265)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor266)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor499)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor267)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor268)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor232)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor278)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor279)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor388)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor459)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor460)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor461)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor462)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor463)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor464)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor465)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor466)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor467)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor468)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor469)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor470)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor471)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor472)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor473)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor474)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor475)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor476)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor477)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor478)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor479)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor480)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor481)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor482)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor494)
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor495)
        '
        'AdxExcelFunctionDescriptor244
        '
        Me.AdxExcelFunctionDescriptor244.FunctionName = "rt_time_stamp"
        Me.AdxExcelFunctionDescriptor244.IsHidden = True
        '
        'AdxExcelFunctionDescriptor245
        '
        Me.AdxExcelFunctionDescriptor245.FunctionName = "rt_Ask"
        Me.AdxExcelFunctionDescriptor245.IsHidden = True
        '
        'AdxExcelFunctionDescriptor246
        '
        Me.AdxExcelFunctionDescriptor246.FunctionName = "rt_AskSize"
        Me.AdxExcelFunctionDescriptor246.IsHidden = True
        '
        'AdxExcelFunctionDescriptor247
        '
        Me.AdxExcelFunctionDescriptor247.FunctionName = "rt_Bid"
        Me.AdxExcelFunctionDescriptor247.IsHidden = True
        '
        'AdxExcelFunctionDescriptor248
        '
        Me.AdxExcelFunctionDescriptor248.FunctionName = "rt_BidSize"
        Me.AdxExcelFunctionDescriptor248.IsHidden = True
        '
        'AdxExcelFunctionDescriptor249
        '
        Me.AdxExcelFunctionDescriptor249.FunctionName = "rt_Change"
        Me.AdxExcelFunctionDescriptor249.IsHidden = True
        '
        'AdxExcelFunctionDescriptor250
        '
        Me.AdxExcelFunctionDescriptor250.FunctionName = "rt_Exchange"
        Me.AdxExcelFunctionDescriptor250.IsHidden = True
        '
        'AdxExcelFunctionDescriptor251
        '
        Me.AdxExcelFunctionDescriptor251.FunctionName = "rt_Permission"
        Me.AdxExcelFunctionDescriptor251.IsHidden = True
        '
        'AdxExcelFunctionDescriptor252
        '
        Me.AdxExcelFunctionDescriptor252.FunctionName = "rt_Last"
        Me.AdxExcelFunctionDescriptor252.IsHidden = True
        '
        'AdxExcelFunctionDescriptor253
        '
        Me.AdxExcelFunctionDescriptor253.FunctionName = "rt_LastSize"
        Me.AdxExcelFunctionDescriptor253.IsHidden = True
        '
        'AdxExcelFunctionDescriptor254
        '
        Me.AdxExcelFunctionDescriptor254.FunctionName = "rt_Open"
        Me.AdxExcelFunctionDescriptor254.IsHidden = True
        '
        'AdxExcelFunctionDescriptor255
        '
        Me.AdxExcelFunctionDescriptor255.FunctionName = "rt_High"
        Me.AdxExcelFunctionDescriptor255.IsHidden = True
        '
        'AdxExcelFunctionDescriptor256
        '
        Me.AdxExcelFunctionDescriptor256.FunctionName = "rt_Low"
        Me.AdxExcelFunctionDescriptor256.IsHidden = True
        '
        'AdxExcelFunctionDescriptor257
        '
        Me.AdxExcelFunctionDescriptor257.FunctionName = "rt_Close"
        Me.AdxExcelFunctionDescriptor257.IsHidden = True
        '
        'AdxExcelFunctionDescriptor258
        '
        Me.AdxExcelFunctionDescriptor258.FunctionName = "rt_Volume"
        Me.AdxExcelFunctionDescriptor258.IsHidden = True
        '
        'AdxExcelFunctionDescriptor259
        '
        Me.AdxExcelFunctionDescriptor259.FunctionName = "rt_Open_Interest"
        Me.AdxExcelFunctionDescriptor259.IsHidden = True
        '
        'AdxExcelFunctionDescriptor260
        '
        Me.AdxExcelFunctionDescriptor260.FunctionName = "rt_Last_Previous_Session"
        Me.AdxExcelFunctionDescriptor260.IsHidden = True
        '
        'AdxExcelFunctionDescriptor261
        '
        Me.AdxExcelFunctionDescriptor261.FunctionName = "rt_Open_Previous_Session"
        Me.AdxExcelFunctionDescriptor261.IsHidden = True
        '
        'AdxExcelFunctionDescriptor262
        '
        Me.AdxExcelFunctionDescriptor262.FunctionName = "rt_High_Previous_Session"
        Me.AdxExcelFunctionDescriptor262.IsHidden = True
        '
        'AdxExcelFunctionDescriptor263
        '
        Me.AdxExcelFunctionDescriptor263.FunctionName = "rt_Low_Previous_Session"
        Me.AdxExcelFunctionDescriptor263.IsHidden = True
        '
        'AdxExcelFunctionDescriptor264
        '
        Me.AdxExcelFunctionDescriptor264.FunctionName = "rt_Close_Previous_Session"
        Me.AdxExcelFunctionDescriptor264.IsHidden = True
        '
        'AdxExcelFunctionDescriptor265
        '
        Me.AdxExcelFunctionDescriptor265.FunctionName = "rt_Volume_Previous_Session"
        Me.AdxExcelFunctionDescriptor265.IsHidden = True
        '
        'AdxExcelFunctionDescriptor266
        '
        Me.AdxExcelFunctionDescriptor266.FunctionName = "rt_Open_Interest_Previous_Session"
        Me.AdxExcelFunctionDescriptor266.IsHidden = True
        '
        'AdxExcelFunctionDescriptor499
        '
        Me.AdxExcelFunctionDescriptor499.FunctionName = "rt_timestamp_Previous_Session"
        Me.AdxExcelFunctionDescriptor499.IsHidden = True
        '
        'AdxExcelFunctionDescriptor267
        '
        Me.AdxExcelFunctionDescriptor267.FunctionName = "Barchart_Unsubscribe_Symbol"
        '
        'AdxExcelFunctionDescriptor268
        '
        Me.AdxExcelFunctionDescriptor268.FunctionName = "BarChart_Subscribed_Symbols"
        '
        'AdxExcelFunctionDescriptor232
        '
        Me.AdxExcelFunctionDescriptor232.FunctionName = "BarChartCleanSymbolList"
        Me.AdxExcelFunctionDescriptor232.IsHidden = True
        '
        'AdxExcelFunctionDescriptor278
        '
        Me.AdxExcelFunctionDescriptor278.FunctionName = "Barchart_UnsubscribeAll"
        '
        'AdxExcelFunctionDescriptor279
        '
        Me.AdxExcelFunctionDescriptor279.FunctionName = "rt_PercentChange"
        Me.AdxExcelFunctionDescriptor279.IsHidden = True
        '
        'AdxExcelFunctionDescriptor388
        '
        Me.AdxExcelFunctionDescriptor388.FunctionName = "ClearBarChartCache"
        '
        'AdxExcelFunctionDescriptor459
        '
        Me.AdxExcelFunctionDescriptor459.FunctionName = "Barchart_Option_Open"
        '
        'AdxExcelFunctionDescriptor460
        '
        Me.AdxExcelFunctionDescriptor460.FunctionName = "Barchart_Option_ExpirationType"
        '
        'AdxExcelFunctionDescriptor461
        '
        Me.AdxExcelFunctionDescriptor461.FunctionName = "Barchart_Option_Volatility"
        '
        'AdxExcelFunctionDescriptor462
        '
        Me.AdxExcelFunctionDescriptor462.FunctionName = "Barchart_Option_Delta"
        '
        'AdxExcelFunctionDescriptor463
        '
        Me.AdxExcelFunctionDescriptor463.FunctionName = "Barchart_Option_Gamma"
        '
        'AdxExcelFunctionDescriptor464
        '
        Me.AdxExcelFunctionDescriptor464.FunctionName = "Barchart_Option_Theta"
        '
        'AdxExcelFunctionDescriptor465
        '
        Me.AdxExcelFunctionDescriptor465.FunctionName = "Barchart_Option_Vega"
        '
        'AdxExcelFunctionDescriptor466
        '
        Me.AdxExcelFunctionDescriptor466.FunctionName = "Barchart_Option_Rho"
        '
        'AdxExcelFunctionDescriptor467
        '
        Me.AdxExcelFunctionDescriptor467.FunctionName = "Barchart_Option_Bid"
        '
        'AdxExcelFunctionDescriptor468
        '
        Me.AdxExcelFunctionDescriptor468.FunctionName = "Barchart_Option_BidSize"
        '
        'AdxExcelFunctionDescriptor469
        '
        Me.AdxExcelFunctionDescriptor469.FunctionName = "Barchart_Option_BidDate"
        '
        'AdxExcelFunctionDescriptor470
        '
        Me.AdxExcelFunctionDescriptor470.FunctionName = "Barchart_Option_Ask"
        '
        'AdxExcelFunctionDescriptor471
        '
        Me.AdxExcelFunctionDescriptor471.FunctionName = "Barchart_Option_AskSize"
        '
        'AdxExcelFunctionDescriptor472
        '
        Me.AdxExcelFunctionDescriptor472.FunctionName = "Barchart_Option_AskDate"
        '
        'AdxExcelFunctionDescriptor473
        '
        Me.AdxExcelFunctionDescriptor473.FunctionName = "Barchart_Option_High"
        '
        'AdxExcelFunctionDescriptor474
        '
        Me.AdxExcelFunctionDescriptor474.FunctionName = "Barchart_Option_Low"
        '
        'AdxExcelFunctionDescriptor475
        '
        Me.AdxExcelFunctionDescriptor475.FunctionName = "Barchart_Option_Last"
        '
        'AdxExcelFunctionDescriptor476
        '
        Me.AdxExcelFunctionDescriptor476.FunctionName = "Barchart_Option_Change"
        '
        'AdxExcelFunctionDescriptor477
        '
        Me.AdxExcelFunctionDescriptor477.FunctionName = "Barchart_Option_PercentChange"
        '
        'AdxExcelFunctionDescriptor478
        '
        Me.AdxExcelFunctionDescriptor478.FunctionName = "Barchart_Option_Premium"
        '
        'AdxExcelFunctionDescriptor479
        '
        Me.AdxExcelFunctionDescriptor479.FunctionName = "Barchart_Option_Settlement"
        '
        'AdxExcelFunctionDescriptor480
        '
        Me.AdxExcelFunctionDescriptor480.FunctionName = "Barchart_Option_LastTradeDate"
        '
        'AdxExcelFunctionDescriptor481
        '
        Me.AdxExcelFunctionDescriptor481.FunctionName = "Barchart_Option_Volume"
        '
        'AdxExcelFunctionDescriptor482
        '
        Me.AdxExcelFunctionDescriptor482.FunctionName = "Barchart_Option_OpenInterest"
        '
        'AdxExcelFunctionDescriptor494
        '
        Me.AdxExcelFunctionDescriptor494.FunctionName = "Barchart_Option_Expirations"
        '
        'AdxExcelFunctionDescriptor495
        '
        Me.AdxExcelFunctionDescriptor495.FunctionName = "Barchart_Option_History"
        '
        'AdxExcelFunctionCategory_NorriRia_RealTime_Via_BarChart
        '
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_Via_BarChart.CategoryName = "NorriRia RealTime via BarChart"
        Me.AdxExcelFunctionCategory_NorriRia_RealTime_Via_BarChart.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor280)
        '
        'AdxExcelFunctionDescriptor280
        '
        Me.AdxExcelFunctionDescriptor280.FunctionName = "ZeroAdded"
        Me.AdxExcelFunctionDescriptor280.IsHidden = True
        '
        'AdxExcelFunctionCategory_NorriRia_ETFs
        '
        Me.AdxExcelFunctionCategory_NorriRia_ETFs.CategoryName = "NorriRia ETFs"
        Me.AdxExcelFunctionCategory_NorriRia_ETFs.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor233)
        Me.AdxExcelFunctionCategory_NorriRia_ETFs.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor234)
        Me.AdxExcelFunctionCategory_NorriRia_ETFs.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor235)
        Me.AdxExcelFunctionCategory_NorriRia_ETFs.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor236)
        Me.AdxExcelFunctionCategory_NorriRia_ETFs.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor237)
        Me.AdxExcelFunctionCategory_NorriRia_ETFs.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor269)
        Me.AdxExcelFunctionCategory_NorriRia_ETFs.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor270)
        Me.AdxExcelFunctionCategory_NorriRia_ETFs.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor271)
        Me.AdxExcelFunctionCategory_NorriRia_ETFs.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor272)
        Me.AdxExcelFunctionCategory_NorriRia_ETFs.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor273)
        Me.AdxExcelFunctionCategory_NorriRia_ETFs.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor274)
        Me.AdxExcelFunctionCategory_NorriRia_ETFs.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor275)
        Me.AdxExcelFunctionCategory_NorriRia_ETFs.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor695)
        Me.AdxExcelFunctionCategory_NorriRia_ETFs.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1079)
        Me.AdxExcelFunctionCategory_NorriRia_ETFs.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1080)
        Me.AdxExcelFunctionCategory_NorriRia_ETFs.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1081)
        Me.AdxExcelFunctionCategory_NorriRia_ETFs.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1082)
        Me.AdxExcelFunctionCategory_NorriRia_ETFs.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1156)
        Me.AdxExcelFunctionCategory_NorriRia_ETFs.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1240)
        Me.AdxExcelFunctionCategory_NorriRia_ETFs.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1243)
        '
        'AdxExcelFunctionDescriptor233
        '
        Me.AdxExcelFunctionDescriptor233.FunctionName = "ETFRiskAlpha"
        Me.AdxExcelFunctionDescriptor233.IsHidden = True
        '
        'AdxExcelFunctionDescriptor234
        '
        Me.AdxExcelFunctionDescriptor234.FunctionName = "ETFRiskBeta"
        Me.AdxExcelFunctionDescriptor234.IsHidden = True
        '
        'AdxExcelFunctionDescriptor235
        '
        Me.AdxExcelFunctionDescriptor235.FunctionName = "ETFRiskMeanAnnualReturn"
        Me.AdxExcelFunctionDescriptor235.IsHidden = True
        '
        'AdxExcelFunctionDescriptor236
        '
        Me.AdxExcelFunctionDescriptor236.FunctionName = "ETFRiskRSquared"
        Me.AdxExcelFunctionDescriptor236.IsHidden = True
        '
        'AdxExcelFunctionDescriptor237
        '
        Me.AdxExcelFunctionDescriptor237.FunctionName = "ETFRiskSTDEV"
        Me.AdxExcelFunctionDescriptor237.IsHidden = True
        '
        'AdxExcelFunctionDescriptor269
        '
        Me.AdxExcelFunctionDescriptor269.FunctionName = "ETFRiskSharpRatio"
        Me.AdxExcelFunctionDescriptor269.IsHidden = True
        '
        'AdxExcelFunctionDescriptor270
        '
        Me.AdxExcelFunctionDescriptor270.FunctionName = "ETFCategory"
        Me.AdxExcelFunctionDescriptor270.IsHidden = True
        '
        'AdxExcelFunctionDescriptor271
        '
        Me.AdxExcelFunctionDescriptor271.FunctionName = "ETFFundFamily"
        Me.AdxExcelFunctionDescriptor271.IsHidden = True
        '
        'AdxExcelFunctionDescriptor272
        '
        Me.AdxExcelFunctionDescriptor272.FunctionName = "ETFNetAssets"
        Me.AdxExcelFunctionDescriptor272.IsHidden = True
        '
        'AdxExcelFunctionDescriptor273
        '
        Me.AdxExcelFunctionDescriptor273.FunctionName = "ETFYield"
        Me.AdxExcelFunctionDescriptor273.IsHidden = True
        '
        'AdxExcelFunctionDescriptor274
        '
        Me.AdxExcelFunctionDescriptor274.FunctionName = "ETFInceptionDate"
        Me.AdxExcelFunctionDescriptor274.IsHidden = True
        '
        'AdxExcelFunctionDescriptor275
        '
        Me.AdxExcelFunctionDescriptor275.FunctionName = "gUserWeb"
        Me.AdxExcelFunctionDescriptor275.IsHidden = True
        '
        'AdxExcelFunctionDescriptor695
        '
        Me.AdxExcelFunctionDescriptor695.FunctionName = "ETFReportPeriodEndDate"
        Me.AdxExcelFunctionDescriptor695.IsHidden = True
        '
        'AdxExcelFunctionDescriptor1079
        '
        Me.AdxExcelFunctionDescriptor1079.FunctionName = "ETFTotalAssets"
        Me.AdxExcelFunctionDescriptor1079.IsHidden = True
        '
        'AdxExcelFunctionDescriptor1080
        '
        Me.AdxExcelFunctionDescriptor1080.FunctionName = "ETFRepotPeriodDate"
        Me.AdxExcelFunctionDescriptor1080.IsHidden = True
        '
        'AdxExcelFunctionDescriptor1081
        '
        Me.AdxExcelFunctionDescriptor1081.FunctionName = "ETFHoldings"
        Me.AdxExcelFunctionDescriptor1081.IsHidden = True
        '
        'AdxExcelFunctionDescriptor1082
        '
        Me.AdxExcelFunctionDescriptor1082.FunctionName = "ETFFundFamilyCIK"
        Me.AdxExcelFunctionDescriptor1082.IsHidden = True
        '
        'AdxExcelFunctionDescriptor1156
        '
        Me.AdxExcelFunctionDescriptor1156.FunctionName = "ETFTotalLiabilities"
        Me.AdxExcelFunctionDescriptor1156.IsHidden = True
        '
        'AdxExcelFunctionDescriptor1240
        '
        Me.AdxExcelFunctionDescriptor1240.FunctionName = "ETFOverlapCalculator"
        '
        'AdxExcelFunctionDescriptor1243
        '
        Me.AdxExcelFunctionDescriptor1243.FunctionName = "ETFExpenseRatio"
        Me.AdxExcelFunctionDescriptor1243.IsHidden = True
        '
        'AdxExcelFunctionCategory_NorriRia_Funds
        '
        Me.AdxExcelFunctionCategory_NorriRia_Funds.CategoryName = "NorriRia Funds"
        Me.AdxExcelFunctionCategory_NorriRia_Funds.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1244)
        Me.AdxExcelFunctionCategory_NorriRia_Funds.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1245)
        Me.AdxExcelFunctionCategory_NorriRia_Funds.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1246)
        Me.AdxExcelFunctionCategory_NorriRia_Funds.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1247)
        Me.AdxExcelFunctionCategory_NorriRia_Funds.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1248)
        Me.AdxExcelFunctionCategory_NorriRia_Funds.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1249)
        Me.AdxExcelFunctionCategory_NorriRia_Funds.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1250)
        Me.AdxExcelFunctionCategory_NorriRia_Funds.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1251)
        Me.AdxExcelFunctionCategory_NorriRia_Funds.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1252)
        Me.AdxExcelFunctionCategory_NorriRia_Funds.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1253)
        Me.AdxExcelFunctionCategory_NorriRia_Funds.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1254)
        Me.AdxExcelFunctionCategory_NorriRia_Funds.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1255)
        '
        'AdxExcelFunctionDescriptor1244
        '
        Me.AdxExcelFunctionDescriptor1244.FunctionName = "FundCategory"
        Me.AdxExcelFunctionDescriptor1244.IsHidden = True
        '
        'AdxExcelFunctionDescriptor1245
        '
        Me.AdxExcelFunctionDescriptor1245.FunctionName = "FundFamily"
        '
        'AdxExcelFunctionDescriptor1246
        '
        Me.AdxExcelFunctionDescriptor1246.FunctionName = "FundFamilyCIK"
        '
        'AdxExcelFunctionDescriptor1247
        '
        Me.AdxExcelFunctionDescriptor1247.FunctionName = "FundNetAssets"
        '
        'AdxExcelFunctionDescriptor1248
        '
        Me.AdxExcelFunctionDescriptor1248.FunctionName = "FundTotalAssets"
        '
        'AdxExcelFunctionDescriptor1249
        '
        Me.AdxExcelFunctionDescriptor1249.FunctionName = "FundTotalLiabilities"
        Me.AdxExcelFunctionDescriptor1249.IsHidden = True
        '
        'AdxExcelFunctionDescriptor1250
        '
        Me.AdxExcelFunctionDescriptor1250.FunctionName = "FundExpenseRatio"
        '
        'AdxExcelFunctionDescriptor1251
        '
        Me.AdxExcelFunctionDescriptor1251.FunctionName = "FundYield"
        Me.AdxExcelFunctionDescriptor1251.IsHidden = True
        '
        'AdxExcelFunctionDescriptor1252
        '
        Me.AdxExcelFunctionDescriptor1252.FunctionName = "FundInceptionDate"
        '
        'AdxExcelFunctionDescriptor1253
        '
        Me.AdxExcelFunctionDescriptor1253.FunctionName = "FundReportPeriodDate"
        '
        'AdxExcelFunctionDescriptor1254
        '
        Me.AdxExcelFunctionDescriptor1254.FunctionName = "FundReportPeriodEndDate"
        '
        'AdxExcelFunctionDescriptor1255
        '
        Me.AdxExcelFunctionDescriptor1255.FunctionName = "FundHoldings"
        '
        'AdxExcelFunctionDescriptor1256
        '
        Me.AdxExcelFunctionDescriptor1256.FunctionName = "IsTradingDay"
        '
        'AdxExcelFunctionDescriptor1257
        '
        Me.AdxExcelFunctionDescriptor1257.FunctionName = "Close_QuarterEnd"
        '
        'AdxExcelFunctionDescriptor1258
        '
        Me.AdxExcelFunctionDescriptor1258.FunctionName = "Close_MonthEnd"
        '
        'AdxExcelFunctionDescriptor1259
        '
        Me.AdxExcelFunctionDescriptor1259.FunctionName = "Close_YearEnd"
        '
        'AdxExcelFunctionDescriptor1262
        '
        Me.AdxExcelFunctionDescriptor1262.FunctionName = "Adjusted_Close_QuarterEnd"
        '
        'AdxExcelFunctionDescriptor1263
        '
        Me.AdxExcelFunctionDescriptor1263.FunctionName = "Adjusted_Close_MonthEnd"
        '
    End Sub

End Class
