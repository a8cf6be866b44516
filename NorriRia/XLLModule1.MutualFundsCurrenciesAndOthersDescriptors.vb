Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports AddinExpress.RTD
Imports Microsoft.Office.Interop.Excel
Imports NorriRia.AddinExpressCustomizations
Imports ADXXLLModule_TEST2.Properties
Imports System.Runtime.CompilerServices
Imports System.Web.HttpUtility
Imports EO.Internal
Partial Public Class XLLModule1
Inherits ADXXLLModule

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart6()
        '
        'AdxExcelFunctionDescriptor1211
        '
        Me.AdxExcelFunctionDescriptor1211.FunctionName = "opt_ImpliedVolatilityHistorical"
        '
        'AdxExcelFunctionDescriptor1215
        '
        Me.AdxExcelFunctionDescriptor1215.FunctionName = "opt_PutCallOIRatio"
        '
        'AdxExcelFunctionDescriptor1216
        '
        Me.AdxExcelFunctionDescriptor1216.FunctionName = "opt_PutCallVolRatioHistorical"
        '
        'AdxExcelFunctionDescriptor1217
        '
        Me.AdxExcelFunctionDescriptor1217.FunctionName = "opt_PutCallOIRatioHistorical"
        '
        'AdxExcelFunctionDescriptor1218
        '
        Me.AdxExcelFunctionDescriptor1218.FunctionName = "opt_VolumeOptionsAverage"
        '
        'AdxExcelFunctionDescriptor1219
        '
        Me.AdxExcelFunctionDescriptor1219.FunctionName = "opt_Vol_OI"
        '
        'AdxExcelFunctionDescriptor1220
        '
        Me.AdxExcelFunctionDescriptor1220.FunctionName = "opt_Vol_OI_Avg"
        '
        'AdxExcelFunctionDescriptor1221
        '
        Me.AdxExcelFunctionDescriptor1221.FunctionName = "opt_Vol_OI_Historical"
        '
        'AdxExcelFunctionDescriptor1222
        '
        Me.AdxExcelFunctionDescriptor1222.FunctionName = "opt_UnusualOptionVolScanEOD"
        '
        'AdxExcelFunctionDescriptor1223
        '
        Me.AdxExcelFunctionDescriptor1223.FunctionName = "opt_UnusualOptionOIScanEOD"
        '
        'AdxExcelFunctionDescriptor1224
        '
        Me.AdxExcelFunctionDescriptor1224.FunctionName = "opt_UnusualOptionVolOIScanEOD"
        '
        'AdxExcelFunctionDescriptor1225
        '
        Me.AdxExcelFunctionDescriptor1225.FunctionName = "opt_UnusualStockOptionsActivity"
        '
        'AdxExcelFunctionDescriptor1226
        '
        Me.AdxExcelFunctionDescriptor1226.FunctionName = "opt_OptionsVolumeLeaders"
        '
        'AdxExcelFunctionDescriptor1227
        '
        Me.AdxExcelFunctionDescriptor1227.FunctionName = "opt_OptionsOILeaders"
        '
        'AdxExcelFunctionDescriptor1228
        '
        Me.AdxExcelFunctionDescriptor1228.FunctionName = "opt_OptionsChangeInOILeaders"
        '
        'AdxExcelFunctionDescriptor1229
        '
        Me.AdxExcelFunctionDescriptor1229.FunctionName = "opt_OptionsChangeInVolumeLeaders"
        '
        'AdxExcelFunctionDescriptor1230
        '
        Me.AdxExcelFunctionDescriptor1230.FunctionName = "opt_TotalOpenInterestOptionsHistorical"
        '
        'AdxExcelFunctionDescriptor1231
        '
        Me.AdxExcelFunctionDescriptor1231.FunctionName = "opt_TotalVolumeOptionsHistorical"
        '
        'AdxExcelFunctionDescriptor1232
        '
        Me.AdxExcelFunctionDescriptor1232.FunctionName = "opt_HistoricalOptionChain"
        '
        'AdxExcelFunctionDescriptor1233
        '
        Me.AdxExcelFunctionDescriptor1233.FunctionName = "opt_EarningsReportTime"
        '
        'AdxExcelFunctionDescriptor1234
        '
        Me.AdxExcelFunctionDescriptor1234.FunctionName = "opt_Delta"
        '
        'AdxExcelFunctionDescriptor1235
        '
        Me.AdxExcelFunctionDescriptor1235.FunctionName = "opt_Gamma"
        '
        'AdxExcelFunctionDescriptor1236
        '
        Me.AdxExcelFunctionDescriptor1236.FunctionName = "opt_Vega"
        '
        'AdxExcelFunctionDescriptor1237
        '
        Me.AdxExcelFunctionDescriptor1237.FunctionName = "opt_Theta"
        '
        'AdxExcelFunctionDescriptor1238
        '
        Me.AdxExcelFunctionDescriptor1238.FunctionName = "opt_Rho"
        '
        'AdxExcelFunctionDescriptor1239
        '
        Me.AdxExcelFunctionDescriptor1239.FunctionName = "opt_ImpliedVolatility"
        '
        'AdxExcelFunctionCategory_NorriRia_MutualFunds
        '
        Me.AdxExcelFunctionCategory_NorriRia_MutualFunds.CategoryName = "NorriRia Mutual Funds"
        Me.AdxExcelFunctionCategory_NorriRia_MutualFunds.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor89)
        Me.AdxExcelFunctionCategory_NorriRia_MutualFunds.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor92)
        Me.AdxExcelFunctionCategory_NorriRia_MutualFunds.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor93)
        Me.AdxExcelFunctionCategory_NorriRia_MutualFunds.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor95)
        Me.AdxExcelFunctionCategory_NorriRia_MutualFunds.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor96)
        Me.AdxExcelFunctionCategory_NorriRia_MutualFunds.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor135)
        Me.AdxExcelFunctionCategory_NorriRia_MutualFunds.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor136)
        Me.AdxExcelFunctionCategory_NorriRia_MutualFunds.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor137)
        Me.AdxExcelFunctionCategory_NorriRia_MutualFunds.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor138)
        Me.AdxExcelFunctionCategory_NorriRia_MutualFunds.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor139)
        Me.AdxExcelFunctionCategory_NorriRia_MutualFunds.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor276)
        Me.AdxExcelFunctionCategory_NorriRia_MutualFunds.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor277)
        '
        'AdxExcelFunctionDescriptor89
        '
        Me.AdxExcelFunctionDescriptor89.FunctionName = "YO_MF_Yield"
        Me.AdxExcelFunctionDescriptor89.IsHidden = True
        Me.AdxExcelFunctionDescriptor89.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor92
        '
        Me.AdxExcelFunctionDescriptor92.FunctionName = "YO_MF_NetAssets"
        Me.AdxExcelFunctionDescriptor92.IsHidden = True
        Me.AdxExcelFunctionDescriptor92.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor93
        '
        Me.AdxExcelFunctionDescriptor93.FunctionName = "YO_MF_Price"
        Me.AdxExcelFunctionDescriptor93.IsHidden = True
        Me.AdxExcelFunctionDescriptor93.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor95
        '
        Me.AdxExcelFunctionDescriptor95.FunctionName = "YO_MF_YTDReturn"
        Me.AdxExcelFunctionDescriptor95.IsHidden = True
        Me.AdxExcelFunctionDescriptor95.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor96
        '
        Me.AdxExcelFunctionDescriptor96.FunctionName = "YO_MF_PreviosClose"
        Me.AdxExcelFunctionDescriptor96.IsHidden = True
        Me.AdxExcelFunctionDescriptor96.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor135
        '
        Me.AdxExcelFunctionDescriptor135.FunctionName = "MF_NetAssets"
        Me.AdxExcelFunctionDescriptor135.IsHidden = True
        '
        'AdxExcelFunctionDescriptor136
        '
        Me.AdxExcelFunctionDescriptor136.FunctionName = "MF_PreviousClose"
        Me.AdxExcelFunctionDescriptor136.IsHidden = True
        '
        'AdxExcelFunctionDescriptor137
        '
        Me.AdxExcelFunctionDescriptor137.FunctionName = "MF_Price"
        Me.AdxExcelFunctionDescriptor137.IsHidden = True
        '
        'AdxExcelFunctionDescriptor138
        '
        Me.AdxExcelFunctionDescriptor138.FunctionName = "MF_Yield"
        Me.AdxExcelFunctionDescriptor138.IsHidden = True
        '
        'AdxExcelFunctionDescriptor139
        '
        Me.AdxExcelFunctionDescriptor139.FunctionName = "MF_YTDReturn"
        Me.AdxExcelFunctionDescriptor139.IsHidden = True
        '
        'AdxExcelFunctionDescriptor276
        '
        Me.AdxExcelFunctionDescriptor276.FunctionName = "MF_ThreeYearBeta"
        Me.AdxExcelFunctionDescriptor276.IsHidden = True
        '
        'AdxExcelFunctionDescriptor277
        '
        Me.AdxExcelFunctionDescriptor277.FunctionName = "MF_InceptionDate"
        Me.AdxExcelFunctionDescriptor277.IsHidden = True
        '
        'AdxExcelFunctionCategory_NorriRia_FastQuotes
        '
        Me.AdxExcelFunctionCategory_NorriRia_FastQuotes.CategoryName = "NorriRia Fast Quotes"
        Me.AdxExcelFunctionCategory_NorriRia_FastQuotes.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor100)
        Me.AdxExcelFunctionCategory_NorriRia_FastQuotes.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor102)
        Me.AdxExcelFunctionCategory_NorriRia_FastQuotes.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor103)
        '
        'AdxExcelFunctionDescriptor100
        '
        Me.AdxExcelFunctionDescriptor100.FunctionName = "Fast_Last_Price"
        Me.AdxExcelFunctionDescriptor100.IsHidden = True
        Me.AdxExcelFunctionDescriptor100.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor102
        '
        Me.AdxExcelFunctionDescriptor102.FunctionName = "Fast_Previous_Close"
        Me.AdxExcelFunctionDescriptor102.IsHidden = True
        '
        'AdxExcelFunctionDescriptor103
        '
        Me.AdxExcelFunctionDescriptor103.FunctionName = "Fast_Open_Price"
        Me.AdxExcelFunctionDescriptor103.IsHidden = True
        '
        'AdxExcelFunctionCategory_NorriRia_Currencies
        '
        Me.AdxExcelFunctionCategory_NorriRia_Currencies.CategoryName = "NorriRia Currencies"
        Me.AdxExcelFunctionCategory_NorriRia_Currencies.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor104)
        Me.AdxExcelFunctionCategory_NorriRia_Currencies.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor105)
        Me.AdxExcelFunctionCategory_NorriRia_Currencies.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor106)
        Me.AdxExcelFunctionCategory_NorriRia_Currencies.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor113)
        Me.AdxExcelFunctionCategory_NorriRia_Currencies.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor115)
        Me.AdxExcelFunctionCategory_NorriRia_Currencies.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor117)
        Me.AdxExcelFunctionCategory_NorriRia_Currencies.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor118)
        '
        'AdxExcelFunctionDescriptor104
        '
        Me.AdxExcelFunctionDescriptor104.FunctionName = "Fx_Ask"
        '
        'AdxExcelFunctionDescriptor105
        '
        Me.AdxExcelFunctionDescriptor105.FunctionName = "Fx_Bid"
        '
        'AdxExcelFunctionDescriptor106
        '
        Me.AdxExcelFunctionDescriptor106.FunctionName = "Fx_PreviousClose"
        '
        'AdxExcelFunctionDescriptor113
        '
        Me.AdxExcelFunctionDescriptor113.FunctionName = "Fx_Open"
        '
        'AdxExcelFunctionDescriptor115
        '
        Me.AdxExcelFunctionDescriptor115.FunctionName = "Fx_DaysHigh"
        '
        'AdxExcelFunctionDescriptor117
        '
        Me.AdxExcelFunctionDescriptor117.FunctionName = "Fx_DaysLow"
        '
        'AdxExcelFunctionDescriptor118
        '
        Me.AdxExcelFunctionDescriptor118.FunctionName = "Fx_Convert"
        '
        'AdxExcelFunctionCategory_Others
        '
        Me.AdxExcelFunctionCategory_Others.CategoryName = "Others"
        Me.AdxExcelFunctionCategory_Others.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor140)
        Me.AdxExcelFunctionCategory_Others.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor141)
        Me.AdxExcelFunctionCategory_Others.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor142)
        Me.AdxExcelFunctionCategory_Others.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor143)
        Me.AdxExcelFunctionCategory_Others.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor144)
        Me.AdxExcelFunctionCategory_Others.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor145)
        Me.AdxExcelFunctionCategory_Others.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor146)
        Me.AdxExcelFunctionCategory_Others.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor147)
        Me.AdxExcelFunctionCategory_Others.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor148)
        Me.AdxExcelFunctionCategory_Others.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor149)
        Me.AdxExcelFunctionCategory_Others.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor150)
        Me.AdxExcelFunctionCategory_Others.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor151)
        Me.AdxExcelFunctionCategory_Others.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor152)
        Me.AdxExcelFunctionCategory_Others.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor153)
        Me.AdxExcelFunctionCategory_Others.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor154)
        Me.AdxExcelFunctionCategory_Others.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor155)
        Me.AdxExcelFunctionCategory_Others.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor156)
        Me.AdxExcelFunctionCategory_Others.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor157)
        Me.AdxExcelFunctionCategory_Others.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor158)
        Me.AdxExcelFunctionCategory_Others.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor159)
        Me.AdxExcelFunctionCategory_Others.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor160)
        Me.AdxExcelFunctionCategory_Others.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor161)
        Me.AdxExcelFunctionCategory_Others.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor162)
        Me.AdxExcelFunctionCategory_Others.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor163)
        Me.AdxExcelFunctionCategory_Others.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor164)
        Me.AdxExcelFunctionCategory_Others.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor165)
        Me.AdxExcelFunctionCategory_Others.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor166)
        Me.AdxExcelFunctionCategory_Others.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor167)
        Me.AdxExcelFunctionCategory_Others.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor168)
        Me.AdxExcelFunctionCategory_Others.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor169)
        Me.AdxExcelFunctionCategory_Others.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor170)
        Me.AdxExcelFunctionCategory_Others.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor171)
        Me.AdxExcelFunctionCategory_Others.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor172)
        Me.AdxExcelFunctionCategory_Others.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor696)
        Me.AdxExcelFunctionCategory_Others.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor697)
        '
        'AdxExcelFunctionDescriptor140
        '
        Me.AdxExcelFunctionDescriptor140.FunctionName = "QuotesRemoved"
        Me.AdxExcelFunctionDescriptor140.IsHidden = True
        '
        'AdxExcelFunctionDescriptor141
        '
        Me.AdxExcelFunctionDescriptor141.FunctionName = "RemoveLicense"
        Me.AdxExcelFunctionDescriptor141.IsHidden = True
        '
        'AdxExcelFunctionDescriptor142
        '
        Me.AdxExcelFunctionDescriptor142.FunctionName = "SharesOutstanding"
        Me.AdxExcelFunctionDescriptor142.IsHidden = True
        '
        'AdxExcelFunctionDescriptor143
        '
        Me.AdxExcelFunctionDescriptor143.FunctionName = "StockLocation"
        Me.AdxExcelFunctionDescriptor143.IsHidden = True
        '
        'AdxExcelFunctionDescriptor144
        '
        Me.AdxExcelFunctionDescriptor144.FunctionName = "StoreLicense"
        Me.AdxExcelFunctionDescriptor144.IsHidden = True
        '
        'AdxExcelFunctionDescriptor145
        '
        Me.AdxExcelFunctionDescriptor145.FunctionName = "StripHTML"
        Me.AdxExcelFunctionDescriptor145.IsHidden = True
        '
        'AdxExcelFunctionDescriptor146
        '
        Me.AdxExcelFunctionDescriptor146.FunctionName = "TestRTD"
        Me.AdxExcelFunctionDescriptor146.IsHidden = True
        '
        'AdxExcelFunctionDescriptor147
        '
        Me.AdxExcelFunctionDescriptor147.FunctionName = "OLD1_Option_AskSize"
        Me.AdxExcelFunctionDescriptor147.IsHidden = True
        '
        'AdxExcelFunctionDescriptor148
        '
        Me.AdxExcelFunctionDescriptor148.FunctionName = "OLD1_Option_BidSize"
        Me.AdxExcelFunctionDescriptor148.IsHidden = True
        '
        'AdxExcelFunctionDescriptor149
        '
        Me.AdxExcelFunctionDescriptor149.FunctionName = "OLD1_Option_DaysHigh"
        Me.AdxExcelFunctionDescriptor149.IsHidden = True
        '
        'AdxExcelFunctionDescriptor150
        '
        Me.AdxExcelFunctionDescriptor150.FunctionName = "OLD1_Option_DaysLow"
        Me.AdxExcelFunctionDescriptor150.IsHidden = True
        '
        'AdxExcelFunctionDescriptor151
        '
        Me.AdxExcelFunctionDescriptor151.FunctionName = "OLD1_Yield"
        Me.AdxExcelFunctionDescriptor151.IsHidden = True
        '
        'AdxExcelFunctionDescriptor152
        '
        Me.AdxExcelFunctionDescriptor152.FunctionName = "OLD1_DaysHigh"
        Me.AdxExcelFunctionDescriptor152.IsHidden = True
        '
        'AdxExcelFunctionDescriptor153
        '
        Me.AdxExcelFunctionDescriptor153.FunctionName = "OLD1_DaysLow"
        Me.AdxExcelFunctionDescriptor153.IsHidden = True
        '
        'AdxExcelFunctionDescriptor154
        '
        Me.AdxExcelFunctionDescriptor154.FunctionName = "OLD1_MF_Category"
        Me.AdxExcelFunctionDescriptor154.IsHidden = True
        '
        'AdxExcelFunctionDescriptor155
        '
        Me.AdxExcelFunctionDescriptor155.FunctionName = "OLD1_MF_NetAssets"
        Me.AdxExcelFunctionDescriptor155.IsHidden = True
        '
        'AdxExcelFunctionDescriptor156
        '
        Me.AdxExcelFunctionDescriptor156.FunctionName = "OLD1_MF_PreviousClose"
        Me.AdxExcelFunctionDescriptor156.IsHidden = True
        '
        'AdxExcelFunctionDescriptor157
        '
        Me.AdxExcelFunctionDescriptor157.FunctionName = "OLD1_MF_Price"
        Me.AdxExcelFunctionDescriptor157.IsHidden = True
        '
        'AdxExcelFunctionDescriptor158
        '
        Me.AdxExcelFunctionDescriptor158.FunctionName = "OLD1_Option_AskSize"
        Me.AdxExcelFunctionDescriptor158.IsHidden = True
        '
        'AdxExcelFunctionDescriptor159
        '
        Me.AdxExcelFunctionDescriptor159.FunctionName = "OLD1_52WeeksHigh"
        Me.AdxExcelFunctionDescriptor159.IsHidden = True
        '
        'AdxExcelFunctionDescriptor160
        '
        Me.AdxExcelFunctionDescriptor160.FunctionName = "OLD1_52WeeksLow"
        Me.AdxExcelFunctionDescriptor160.IsHidden = True
        '
        'AdxExcelFunctionDescriptor161
        '
        Me.AdxExcelFunctionDescriptor161.FunctionName = "OLD1_Ask"
        Me.AdxExcelFunctionDescriptor161.IsHidden = True
        '
        'AdxExcelFunctionDescriptor162
        '
        Me.AdxExcelFunctionDescriptor162.FunctionName = "OLD1_AskSize"
        Me.AdxExcelFunctionDescriptor162.IsHidden = True
        '
        'AdxExcelFunctionDescriptor163
        '
        Me.AdxExcelFunctionDescriptor163.FunctionName = "OLD1_AVGDailyVol_13_Weeks"
        Me.AdxExcelFunctionDescriptor163.IsHidden = True
        '
        'AdxExcelFunctionDescriptor164
        '
        Me.AdxExcelFunctionDescriptor164.FunctionName = "OLD1_Bid"
        Me.AdxExcelFunctionDescriptor164.IsHidden = True
        '
        'AdxExcelFunctionDescriptor165
        '
        Me.AdxExcelFunctionDescriptor165.FunctionName = "OLD1_BidSize"
        Me.AdxExcelFunctionDescriptor165.IsHidden = True
        '
        'AdxExcelFunctionDescriptor166
        '
        Me.AdxExcelFunctionDescriptor166.FunctionName = "AttribLocation"
        Me.AdxExcelFunctionDescriptor166.IsHidden = True
        '
        'AdxExcelFunctionDescriptor167
        '
        Me.AdxExcelFunctionDescriptor167.FunctionName = "DataArray"
        Me.AdxExcelFunctionDescriptor167.IsHidden = True
        '
        'AdxExcelFunctionDescriptor168
        '
        Me.AdxExcelFunctionDescriptor168.FunctionName = "DateFormat"
        Me.AdxExcelFunctionDescriptor168.IsHidden = True
        '
        'AdxExcelFunctionDescriptor169
        '
        Me.AdxExcelFunctionDescriptor169.FunctionName = "formatResult"
        Me.AdxExcelFunctionDescriptor169.IsHidden = True
        '
        'AdxExcelFunctionDescriptor170
        '
        Me.AdxExcelFunctionDescriptor170.FunctionName = "GetNumericValue"
        Me.AdxExcelFunctionDescriptor170.IsHidden = True
        '
        'AdxExcelFunctionDescriptor171
        '
        Me.AdxExcelFunctionDescriptor171.FunctionName = "GetTempFolder"
        Me.AdxExcelFunctionDescriptor171.IsHidden = True
        '
        'AdxExcelFunctionDescriptor172
        '
        Me.AdxExcelFunctionDescriptor172.FunctionName = "OLD1_52WeeksHigh"
        Me.AdxExcelFunctionDescriptor172.IsHidden = True
        '
        'AdxExcelFunctionDescriptor696
        '
        Me.AdxExcelFunctionDescriptor696.FunctionName = "mxls_debug"
        '
        'AdxExcelFunctionDescriptor697
        '
        Me.AdxExcelFunctionDescriptor697.FunctionName = "FSSubscriptionIDActive"
        '
        'AdxExcelFunctionCategory_Other_Hidden
        '
        Me.AdxExcelFunctionCategory_Other_Hidden.CategoryName = "OtherImpButHidden"
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor176)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor177)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor178)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor179)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor180)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor181)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor182)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor183)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor184)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor238)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor239)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor397)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor398)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor399)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor400)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor404)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor405)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor406)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor407)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor408)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor409)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor410)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor411)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor412)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor413)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor414)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor415)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor416)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor417)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor418)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor419)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor420)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor421)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor422)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor423)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor500)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor501)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor502)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor503)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor504)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor505)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor549)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor582)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor583)
        Me.AdxExcelFunctionCategory_Other_Hidden.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor850)
        '
        'AdxExcelFunctionDescriptor176
        '
        Me.AdxExcelFunctionDescriptor176.FunctionName = "DataArray1"
        Me.AdxExcelFunctionDescriptor176.IsHidden = True
        '
        'AdxExcelFunctionDescriptor177
        '
        Me.AdxExcelFunctionDescriptor177.FunctionName = "gUser"
        Me.AdxExcelFunctionDescriptor177.IsHidden = True
        '
        'AdxExcelFunctionDescriptor178
        '
        Me.AdxExcelFunctionDescriptor178.FunctionName = "lic_add_m_code_to_lic"
        Me.AdxExcelFunctionDescriptor178.IsHidden = True
        '
        'AdxExcelFunctionDescriptor179
        '
        Me.AdxExcelFunctionDescriptor179.FunctionName = "lic_associated_m_code"
        Me.AdxExcelFunctionDescriptor179.IsHidden = True
        '
        'AdxExcelFunctionDescriptor180
        '
        Me.AdxExcelFunctionDescriptor180.FunctionName = "lic_exists_in_db"
        Me.AdxExcelFunctionDescriptor180.IsHidden = True
        '
        'AdxExcelFunctionDescriptor181
        '
        Me.AdxExcelFunctionDescriptor181.FunctionName = "getSettingguser"
        Me.AdxExcelFunctionDescriptor181.IsHidden = True
        '
        'AdxExcelFunctionDescriptor182
        '
        Me.AdxExcelFunctionDescriptor182.FunctionName = "getSettingupdates"
        Me.AdxExcelFunctionDescriptor182.IsHidden = True
        '
        'AdxExcelFunctionDescriptor183
        '
        Me.AdxExcelFunctionDescriptor183.FunctionName = "getSettingmode"
        Me.AdxExcelFunctionDescriptor183.IsHidden = True
        '
        'AdxExcelFunctionDescriptor184
        '
        Me.AdxExcelFunctionDescriptor184.FunctionName = "getSettingdata"
        Me.AdxExcelFunctionDescriptor184.IsHidden = True
        '
        'AdxExcelFunctionDescriptor238
        '
        Me.AdxExcelFunctionDescriptor238.FunctionName = "userid"
        Me.AdxExcelFunctionDescriptor238.IsHidden = True
        '
        'AdxExcelFunctionDescriptor239
        '
        Me.AdxExcelFunctionDescriptor239.FunctionName = "getURLString"
        Me.AdxExcelFunctionDescriptor239.IsHidden = True
        '
        'AdxExcelFunctionDescriptor397
        '
        Me.AdxExcelFunctionDescriptor397.FunctionName = "DecryptLicense"
        Me.AdxExcelFunctionDescriptor397.IsHidden = True
        '
        'AdxExcelFunctionDescriptor398
        '
        Me.AdxExcelFunctionDescriptor398.FunctionName = "licenseKey"
        Me.AdxExcelFunctionDescriptor398.IsHidden = True
        '
        'AdxExcelFunctionDescriptor399
        '
        Me.AdxExcelFunctionDescriptor399.FunctionName = "ShortURL"
        Me.AdxExcelFunctionDescriptor399.IsHidden = True
        '
        'AdxExcelFunctionDescriptor400
        '
        Me.AdxExcelFunctionDescriptor400.FunctionName = "username"
        Me.AdxExcelFunctionDescriptor400.IsHidden = True
        '
        'AdxExcelFunctionDescriptor404
        '
        Me.AdxExcelFunctionDescriptor404.FunctionName = "GetDouble"
        Me.AdxExcelFunctionDescriptor404.IsHidden = True
        '
        'AdxExcelFunctionDescriptor405
        '
        Me.AdxExcelFunctionDescriptor405.FunctionName = "LastC"
        Me.AdxExcelFunctionDescriptor405.IsHidden = True
        '
        'AdxExcelFunctionDescriptor406
        '
        Me.AdxExcelFunctionDescriptor406.FunctionName = "url_cache_time"
        Me.AdxExcelFunctionDescriptor406.IsHidden = True
        '
        'AdxExcelFunctionDescriptor407
        '
        Me.AdxExcelFunctionDescriptor407.FunctionName = "url_is_cache_candidate"
        Me.AdxExcelFunctionDescriptor407.IsHidden = True
        '
        'AdxExcelFunctionDescriptor408
        '
        Me.AdxExcelFunctionDescriptor408.FunctionName = "WebClientAlternative_string"
        Me.AdxExcelFunctionDescriptor408.IsHidden = True
        '
        'AdxExcelFunctionDescriptor409
        '
        Me.AdxExcelFunctionDescriptor409.FunctionName = "OLD_MF_NetAssets"
        Me.AdxExcelFunctionDescriptor409.IsHidden = True
        '
        'AdxExcelFunctionDescriptor410
        '
        Me.AdxExcelFunctionDescriptor410.FunctionName = "OLD_MF_PreviosClose"
        Me.AdxExcelFunctionDescriptor410.IsHidden = True
        '
        'AdxExcelFunctionDescriptor411
        '
        Me.AdxExcelFunctionDescriptor411.FunctionName = "OLD_MF_Price"
        Me.AdxExcelFunctionDescriptor411.IsHidden = True
        '
        'AdxExcelFunctionDescriptor412
        '
        Me.AdxExcelFunctionDescriptor412.FunctionName = "OLD_MF_Yield"
        Me.AdxExcelFunctionDescriptor412.IsHidden = True
        '
        'AdxExcelFunctionDescriptor413
        '
        Me.AdxExcelFunctionDescriptor413.FunctionName = "OLD_MF_YTDReturn"
        Me.AdxExcelFunctionDescriptor413.IsHidden = True
        '
        'AdxExcelFunctionDescriptor414
        '
        Me.AdxExcelFunctionDescriptor414.FunctionName = "OLD_Option_Ask"
        Me.AdxExcelFunctionDescriptor414.IsHidden = True
        '
        'AdxExcelFunctionDescriptor415
        '
        Me.AdxExcelFunctionDescriptor415.FunctionName = "OLD_Option_Bid"
        Me.AdxExcelFunctionDescriptor415.IsHidden = True
        '
        'AdxExcelFunctionDescriptor416
        '
        Me.AdxExcelFunctionDescriptor416.FunctionName = "OLD_Option_ExpirationDate"
        Me.AdxExcelFunctionDescriptor416.IsHidden = True
        '
        'AdxExcelFunctionDescriptor417
        '
        Me.AdxExcelFunctionDescriptor417.FunctionName = "OLD_Option_Open"
        Me.AdxExcelFunctionDescriptor417.IsHidden = True
        '
        'AdxExcelFunctionDescriptor418
        '
        Me.AdxExcelFunctionDescriptor418.FunctionName = "OLD_Option_OpenInterest"
        Me.AdxExcelFunctionDescriptor418.IsHidden = True
        '
        'AdxExcelFunctionDescriptor419
        '
        Me.AdxExcelFunctionDescriptor419.FunctionName = "OLD_Option_PreviousClose"
        Me.AdxExcelFunctionDescriptor419.IsHidden = True
        '
        'AdxExcelFunctionDescriptor420
        '
        Me.AdxExcelFunctionDescriptor420.FunctionName = "OLD_Option_StrikePrice"
        Me.AdxExcelFunctionDescriptor420.IsHidden = True
        '
        'AdxExcelFunctionDescriptor421
        '
        Me.AdxExcelFunctionDescriptor421.FunctionName = "OLD_Option_Volume"
        Me.AdxExcelFunctionDescriptor421.IsHidden = True
        '
        'AdxExcelFunctionDescriptor422
        '
        Me.AdxExcelFunctionDescriptor422.FunctionName = "OLD_Price"
        Me.AdxExcelFunctionDescriptor422.IsHidden = True
        '
        'AdxExcelFunctionDescriptor423
        '
        Me.AdxExcelFunctionDescriptor423.FunctionName = "OLD_Price1"
        Me.AdxExcelFunctionDescriptor423.IsHidden = True
        '
        'AdxExcelFunctionDescriptor500
        '
        Me.AdxExcelFunctionDescriptor500.FunctionName = "GetCallerAddress"
        Me.AdxExcelFunctionDescriptor500.IsHidden = True
        '
        'AdxExcelFunctionDescriptor501
        '
        Me.AdxExcelFunctionDescriptor501.FunctionName = "GetParameterDescriptions"
        Me.AdxExcelFunctionDescriptor501.IsHidden = True
        '
        'AdxExcelFunctionDescriptor502
        '
        Me.AdxExcelFunctionDescriptor502.FunctionName = "GetParameterNames"
        Me.AdxExcelFunctionDescriptor502.IsHidden = True
        '
        'AdxExcelFunctionDescriptor503
        '
        Me.AdxExcelFunctionDescriptor503.FunctionName = "LiveRSI"
        Me.AdxExcelFunctionDescriptor503.IsHidden = True
        '
        'AdxExcelFunctionDescriptor504
        '
        Me.AdxExcelFunctionDescriptor504.FunctionName = "rt_stock_data"
        Me.AdxExcelFunctionDescriptor504.IsHidden = True
        '
        'AdxExcelFunctionDescriptor505
        '
        Me.AdxExcelFunctionDescriptor505.FunctionName = "NorriRiaLicenseExpiry"
        Me.AdxExcelFunctionDescriptor505.IsHidden = True
        '
        'AdxExcelFunctionDescriptor549
        '
        Me.AdxExcelFunctionDescriptor549.FunctionName = "NorriRiaCache"
        Me.AdxExcelFunctionDescriptor549.IsHidden = True
        '
        'AdxExcelFunctionDescriptor582
        '
        Me.AdxExcelFunctionDescriptor582.FunctionName = "RefreshAll"
        Me.AdxExcelFunctionDescriptor582.IsHidden = True
        '
        'AdxExcelFunctionDescriptor583
        '
        Me.AdxExcelFunctionDescriptor583.FunctionName = "RefreshSelected"
        Me.AdxExcelFunctionDescriptor583.IsHidden = True
        '
        'AdxExcelFunctionDescriptor850
        '
        Me.AdxExcelFunctionDescriptor850.FunctionName = "decomp"
        Me.AdxExcelFunctionDescriptor850.IsHidden = True
        '
        'AdxExcelFunctionCategory_NorriRia_FundamentalsHistory
        '
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.CategoryName = "NorriRia Fundamentals History"
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor281)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor282)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor283)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor284)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor285)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor286)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor287)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor288)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor289)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor290)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor291)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor292)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor293)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor294)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor295)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor296)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor297)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor298)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor299)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor300)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor301)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor302)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor303)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor304)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor305)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor306)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor307)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor308)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor309)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor310)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor311)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor312)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor313)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor314)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor315)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor316)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor317)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor318)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor319)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor320)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor321)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor322)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor323)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor324)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor325)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor326)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor327)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor328)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor329)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor330)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor331)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor332)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor333)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor334)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor335)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor336)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor337)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor338)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor339)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor340)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor341)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor342)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor343)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor344)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor345)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor346)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor347)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor348)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor349)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor350)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor351)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor352)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor353)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor354)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor355)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor356)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor357)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor358)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor359)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor360)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor361)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor362)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor363)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor364)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor365)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor366)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor367)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor368)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor369)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor370)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor371)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor372)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor373)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor374)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor375)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor376)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor377)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor378)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor379)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor380)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor381)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor382)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor383)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor384)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor385)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor386)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor387)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor496)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor497)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor498)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor540)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor541)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor542)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor543)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor579)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor580)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor581)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor674)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor675)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor676)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor677)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor678)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor679)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor680)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor681)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor682)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor683)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor684)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor851)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor852)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor853)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor854)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor855)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor856)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor857)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor858)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor859)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor860)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor861)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor862)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor863)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor864)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor865)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor866)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor867)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor868)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor869)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor870)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor871)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor872)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor873)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor874)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor875)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor876)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor877)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor878)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor879)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor880)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor881)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor882)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor883)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor884)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor885)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor886)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor887)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor888)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor889)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor890)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor891)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor892)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor893)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor894)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor895)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor896)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor897)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor898)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor899)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor900)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor901)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor902)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor903)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor904)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor905)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor906)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor907)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor908)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor909)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor910)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor911)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor912)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor913)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor914)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor915)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor916)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor917)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor918)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor919)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor920)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor921)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor922)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor923)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor924)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor925)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor926)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor927)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor928)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor929)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor930)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor931)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor932)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor933)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor934)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor935)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor936)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor937)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor938)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor939)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor940)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor941)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor942)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor943)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor944)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor945)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor946)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor947)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor948)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor949)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor950)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor951)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor952)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor953)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor954)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor955)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor956)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor957)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor958)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor959)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor960)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor961)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor962)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor963)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor964)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor965)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor966)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor967)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor968)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor969)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor970)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor971)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor972)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor973)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor974)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor975)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor976)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor977)
        Me.AdxExcelFunctionCategory_NorriRia_FundamentalsHistory.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor978)
    End Sub

End Class
