Imports System.Runtime.InteropServices
Imports AddinExpress.XL
Imports System.IO
Imports System.Runtime.Caching
Imports System.Windows.Forms
Imports NorriRia.Utilities
Imports NorriRia.LogicNP
Imports System.Linq
Imports QuoteMedia.Streamer.Client

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    <System.Diagnostics.DebuggerStepThrough()> _
     Private Sub InitializeComponentPart10()
        Me.AdxExcelFunctionDescriptor1100.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor2)
        Me.AdxExcelFunctionDescriptor1100.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor3)
        '
        'SymbolParameter
        '
        Me.SymbolParameter.Description = "Short name of symbol"
        Me.SymbolParameter.ParameterName = "symbol"
        '
        'AdxExcelParameterDescriptor1
        '
        Me.AdxExcelParameterDescriptor1.Description = "Interval in minutes"
        Me.AdxExcelParameterDescriptor1.ParameterName = "interval"
        '
        'AdxExcelParameterDescriptor2
        '
        Me.AdxExcelParameterDescriptor2.Description = "Number of periods to use in calculation"
        Me.AdxExcelParameterDescriptor2.ParameterName = "periods"
        '
        'AdxExcelParameterDescriptor3
        '
        Me.AdxExcelParameterDescriptor3.Description = "0 - current value, 1 - one period before, 2 - two periods before, etc"
        Me.AdxExcelParameterDescriptor3.ParameterName = "index"
        '
        'AdxExcelFunctionDescriptor1085
        '
        Me.AdxExcelFunctionDescriptor1085.FunctionName = "Stream_RelativeStrengthIndex"
        Me.AdxExcelFunctionDescriptor1085.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor4)
        Me.AdxExcelFunctionDescriptor1085.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor5)
        Me.AdxExcelFunctionDescriptor1085.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor6)
        Me.AdxExcelFunctionDescriptor1085.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor7)
        '
        'AdxExcelParameterDescriptor4
        '
        Me.AdxExcelParameterDescriptor4.Description = "Short name of symbol"
        Me.AdxExcelParameterDescriptor4.ParameterName = "symbol"
        '
        'AdxExcelParameterDescriptor5
        '
        Me.AdxExcelParameterDescriptor5.Description = "Interval in minutes"
        Me.AdxExcelParameterDescriptor5.ParameterName = "interval"
        '
        'AdxExcelParameterDescriptor6
        '
        Me.AdxExcelParameterDescriptor6.Description = "Number of periods to use in calculation"
        Me.AdxExcelParameterDescriptor6.ParameterName = "periods"
        '
        'AdxExcelParameterDescriptor7
        '
        Me.AdxExcelParameterDescriptor7.Description = "0 - current value, 1 - one period before, 2 - two periods before, etc"
        Me.AdxExcelParameterDescriptor7.ParameterName = "index"
        '
        'AdxExcelFunctionDescriptor1097
        '
        Me.AdxExcelFunctionDescriptor1097.FunctionName = "Stream_ExponentialMovingAverage"
        Me.AdxExcelFunctionDescriptor1097.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor8)
        Me.AdxExcelFunctionDescriptor1097.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor9)
        Me.AdxExcelFunctionDescriptor1097.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor10)
        Me.AdxExcelFunctionDescriptor1097.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor11)
        '
        'AdxExcelParameterDescriptor8
        '
        Me.AdxExcelParameterDescriptor8.Description = "Short name of symbol"
        Me.AdxExcelParameterDescriptor8.ParameterName = "symbol"
        '
        'AdxExcelParameterDescriptor9
        '
        Me.AdxExcelParameterDescriptor9.Description = "Interval in minutes"
        Me.AdxExcelParameterDescriptor9.ParameterName = "interval"
        '
        'AdxExcelParameterDescriptor10
        '
        Me.AdxExcelParameterDescriptor10.Description = "Number of periods to use in calculation"
        Me.AdxExcelParameterDescriptor10.ParameterName = "periods"
        '
        'AdxExcelParameterDescriptor11
        '
        Me.AdxExcelParameterDescriptor11.Description = "0 - current value, 1 - one period before, 2 - two periods before, etc"
        Me.AdxExcelParameterDescriptor11.ParameterName = "index"
        '
        'AdxExcelFunctionCategory_Branded_Functions
        '
        Me.AdxExcelFunctionCategory_Branded_Functions.CategoryName = "NorriRia Branded Functions"
        Me.AdxExcelFunctionCategory_Branded_Functions.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1130)
        Me.AdxExcelFunctionCategory_Branded_Functions.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1131)
        Me.AdxExcelFunctionCategory_Branded_Functions.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1132)
        Me.AdxExcelFunctionCategory_Branded_Functions.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1133)
        Me.AdxExcelFunctionCategory_Branded_Functions.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1134)
        Me.AdxExcelFunctionCategory_Branded_Functions.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1135)
        Me.AdxExcelFunctionCategory_Branded_Functions.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1136)
        Me.AdxExcelFunctionCategory_Branded_Functions.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1137)
        Me.AdxExcelFunctionCategory_Branded_Functions.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1138)
        '
        'AdxExcelFunctionDescriptor1130
        '
        Me.AdxExcelFunctionDescriptor1130.FunctionName = "b_ud_trend"
        '
        'AdxExcelFunctionDescriptor1131
        '
        Me.AdxExcelFunctionDescriptor1131.FunctionName = "b_ud_trend_last"
        '
        'AdxExcelFunctionDescriptor1132
        '
        Me.AdxExcelFunctionDescriptor1132.FunctionName = "b_ud_trend_chart"
        '
        'AdxExcelFunctionDescriptor1133
        '
        Me.AdxExcelFunctionDescriptor1133.FunctionName = "b_ud_trend_signal"
        '
        'AdxExcelFunctionDescriptor1134
        '
        Me.AdxExcelFunctionDescriptor1134.FunctionName = "b_ud_trend_value"
        '
        'AdxExcelFunctionDescriptor1135
        '
        Me.AdxExcelFunctionDescriptor1135.FunctionName = "b_ud_trend_status"
        '
        'AdxExcelFunctionDescriptor1136
        '
        Me.AdxExcelFunctionDescriptor1136.FunctionName = "b_ud_trend_value_max"
        '
        'AdxExcelFunctionDescriptor1137
        '
        Me.AdxExcelFunctionDescriptor1137.FunctionName = "b_ud_trend_value_min"
        '
        'AdxExcelFunctionDescriptor1138
        '
        Me.AdxExcelFunctionDescriptor1138.FunctionName = "b_ud_trend_snapshot"
        '
        'AdxxllAdditionalModuleItem1
        '
        Me.AdxxllAdditionalModuleItem1.ModuleProgID = "NorriRia.XLLBrokersAdditionalModule"
        '
        'AdxxllAdditionalModuleItem2
        '
        Me.AdxxllAdditionalModuleItem2.ModuleProgID = "NorriRia.XLLAnalyticsAdditionalModule"
        '
        'AdxxllAdditionalModuleItem3
        '
        Me.AdxxllAdditionalModuleItem3.ModuleProgID = "NorriRia.XLLEconomicDataAdditionalModule"
        '
        'AdxxllAdditionalModuleItem4
        '
        Me.AdxxllAdditionalModuleItem4.ModuleProgID = "NorriRia.NorriRiaTrading"
        '
        'norriria_estimates
        '
        Me.norriria_estimates.CategoryName = "EarningsAndEstimates"
        Me.norriria_estimates.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1242)
        '
        'AdxExcelFunctionCategory_NorriRia_RTI
        '
        Me.AdxExcelFunctionCategory_NorriRia_RTI.CategoryName = "NorriRia - Real-Time Indicators (RTI)"
        Me.AdxExcelFunctionCategory_NorriRia_RTI.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1277)
        Me.AdxExcelFunctionCategory_NorriRia_RTI.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1278)
        Me.AdxExcelFunctionCategory_NorriRia_RTI.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1279)
        Me.AdxExcelFunctionCategory_NorriRia_RTI.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1280)
        Me.AdxExcelFunctionCategory_NorriRia_RTI.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1281)
        Me.AdxExcelFunctionCategory_NorriRia_RTI.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1282)
        Me.AdxExcelFunctionCategory_NorriRia_RTI.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1283)
        Me.AdxExcelFunctionCategory_NorriRia_RTI.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1284)
        Me.AdxExcelFunctionCategory_NorriRia_RTI.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1285)
        Me.AdxExcelFunctionCategory_NorriRia_RTI.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1286)
        Me.AdxExcelFunctionCategory_NorriRia_RTI.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1287)
        Me.AdxExcelFunctionCategory_NorriRia_RTI.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1288)
        Me.AdxExcelFunctionCategory_NorriRia_RTI.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1289)
        Me.AdxExcelFunctionCategory_NorriRia_RTI.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1290)
        Me.AdxExcelFunctionCategory_NorriRia_RTI.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1291)
        Me.AdxExcelFunctionCategory_NorriRia_RTI.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1292)
        Me.AdxExcelFunctionCategory_NorriRia_RTI.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1293)
        Me.AdxExcelFunctionCategory_NorriRia_RTI.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1294)
        Me.AdxExcelFunctionCategory_NorriRia_RTI.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1295)
        Me.AdxExcelFunctionCategory_NorriRia_RTI.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1296)
        Me.AdxExcelFunctionCategory_NorriRia_RTI.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1297)
        Me.AdxExcelFunctionCategory_NorriRia_RTI.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1298)
        Me.AdxExcelFunctionCategory_NorriRia_RTI.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1299)
        Me.AdxExcelFunctionCategory_NorriRia_RTI.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1300)
        Me.AdxExcelFunctionCategory_NorriRia_RTI.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1301)
        Me.AdxExcelFunctionCategory_NorriRia_RTI.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1302)
        Me.AdxExcelFunctionCategory_NorriRia_RTI.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1303)
        Me.AdxExcelFunctionCategory_NorriRia_RTI.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1304)
        Me.AdxExcelFunctionCategory_NorriRia_RTI.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1305)
        Me.AdxExcelFunctionCategory_NorriRia_RTI.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1306)
        Me.AdxExcelFunctionCategory_NorriRia_RTI.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1307)
        Me.AdxExcelFunctionCategory_NorriRia_RTI.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1308)
        '
        'AdxExcelFunctionDescriptor1277
        '
        Me.AdxExcelFunctionDescriptor1277.Description = "Last traded price of a bar (0 = bar now forming). Streams live and updates automa" & _
            "tically. Shows #N/A until history has loaded (a few seconds); use RTI_Status for" & _
            " details."
        Me.AdxExcelFunctionDescriptor1277.FunctionName = "RTI_Last"
        Me.AdxExcelFunctionDescriptor1277.IsThreadSafe = False
        Me.AdxExcelFunctionDescriptor1277.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor276)
        Me.AdxExcelFunctionDescriptor1277.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor277)
        Me.AdxExcelFunctionDescriptor1277.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor278)
        '
        'AdxExcelParameterDescriptor276
        '
        Me.AdxExcelParameterDescriptor276.Description = "Ticker symbol, e.g. AAPL"
        Me.AdxExcelParameterDescriptor276.ParameterName = "symbol"
        '
        'AdxExcelParameterDescriptor277
        '
        Me.AdxExcelParameterDescriptor277.Description = "Bar size in minutes (default 5). Regular session bars only, 09:30-16:00 ET"
        Me.AdxExcelParameterDescriptor277.ParameterName = "interval"
        '
        'AdxExcelParameterDescriptor278
        '
        Me.AdxExcelParameterDescriptor278.Description = "0 = bar now forming, 1 = last completed bar, 2 = the one before... or a time such" & _
            " as ""09:30"" for the bar containing it (ET)"
        Me.AdxExcelParameterDescriptor278.ParameterName = "index"
        '
        'AdxExcelFunctionDescriptor1278
        '
        Me.AdxExcelFunctionDescriptor1278.Description = "Open price of a bar. Streams live and updates automatically. Shows #N/A until his" & _
            "tory has loaded (a few seconds); use RTI_Status for details."
        Me.AdxExcelFunctionDescriptor1278.FunctionName = "RTI_Open"
        Me.AdxExcelFunctionDescriptor1278.IsThreadSafe = False
        Me.AdxExcelFunctionDescriptor1278.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor279)
        Me.AdxExcelFunctionDescriptor1278.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor280)
        Me.AdxExcelFunctionDescriptor1278.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor281)
        '
        'AdxExcelParameterDescriptor279
        '
        Me.AdxExcelParameterDescriptor279.Description = "Ticker symbol, e.g. AAPL"
        Me.AdxExcelParameterDescriptor279.ParameterName = "symbol"
        '
        'AdxExcelParameterDescriptor280
        '
        Me.AdxExcelParameterDescriptor280.Description = "Bar size in minutes (default 5). Regular session bars only, 09:30-16:00 ET"
        Me.AdxExcelParameterDescriptor280.ParameterName = "interval"
        '
        'AdxExcelParameterDescriptor281
        '
        Me.AdxExcelParameterDescriptor281.Description = "0 = bar now forming, 1 = last completed bar, 2 = the one before... or a time such" & _
            " as ""09:30"" for the bar containing it (ET)"
        Me.AdxExcelParameterDescriptor281.ParameterName = "index"
        '
        'AdxExcelFunctionDescriptor1279
        '
        Me.AdxExcelFunctionDescriptor1279.Description = "High of a bar. For the first 5-minute candle: =RTI_High(""AAPL"",5,""09:30""). Strea" & _
            "ms live and updates automatically. Shows #N/A until history has loaded (a few se" & _
            "conds); use RTI_Status for details."
        Me.AdxExcelFunctionDescriptor1279.FunctionName = "RTI_High"
        Me.AdxExcelFunctionDescriptor1279.IsThreadSafe = False
        Me.AdxExcelFunctionDescriptor1279.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor282)
        Me.AdxExcelFunctionDescriptor1279.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor283)
        Me.AdxExcelFunctionDescriptor1279.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor284)
        '
        'AdxExcelParameterDescriptor282
        '
        Me.AdxExcelParameterDescriptor282.Description = "Ticker symbol, e.g. AAPL"
        Me.AdxExcelParameterDescriptor282.ParameterName = "symbol"
        '
        'AdxExcelParameterDescriptor283
        '
        Me.AdxExcelParameterDescriptor283.Description = "Bar size in minutes (default 5). Regular session bars only, 09:30-16:00 ET"
        Me.AdxExcelParameterDescriptor283.ParameterName = "interval"
        '
        'AdxExcelParameterDescriptor284
        '
        Me.AdxExcelParameterDescriptor284.Description = "0 = bar now forming, 1 = last completed bar, 2 = the one before... or a time such" & _
            " as ""09:30"" for the bar containing it (ET)"
        Me.AdxExcelParameterDescriptor284.ParameterName = "index"
        '
        'AdxExcelFunctionDescriptor1280
        '
        Me.AdxExcelFunctionDescriptor1280.Description = "Low of a bar. For the first 5-minute candle: =RTI_Low(""AAPL"",5,""09:30""). Stream" & _
            "s live and updates automatically. Shows #N/A until history has loaded (a few sec" & _
            "onds); use RTI_Status for details."
        Me.AdxExcelFunctionDescriptor1280.FunctionName = "RTI_Low"
        Me.AdxExcelFunctionDescriptor1280.IsThreadSafe = False
        Me.AdxExcelFunctionDescriptor1280.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor285)
        Me.AdxExcelFunctionDescriptor1280.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor286)
        Me.AdxExcelFunctionDescriptor1280.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor287)
        '
        'AdxExcelParameterDescriptor285
        '
        Me.AdxExcelParameterDescriptor285.Description = "Ticker symbol, e.g. AAPL"
        Me.AdxExcelParameterDescriptor285.ParameterName = "symbol"
        '
        'AdxExcelParameterDescriptor286
        '
        Me.AdxExcelParameterDescriptor286.Description = "Bar size in minutes (default 5). Regular session bars only, 09:30-16:00 ET"
        Me.AdxExcelParameterDescriptor286.ParameterName = "interval"
        '
        'AdxExcelParameterDescriptor287
        '
        Me.AdxExcelParameterDescriptor287.Description = "0 = bar now forming, 1 = last completed bar, 2 = the one before... or a time such" & _
            " as ""09:30"" for the bar containing it (ET)"
        Me.AdxExcelParameterDescriptor287.ParameterName = "index"
        '
        'AdxExcelFunctionDescriptor1281
        '
        Me.AdxExcelFunctionDescriptor1281.Description = "Close of a bar (equals RTI_Last while the bar is forming; use index 1 for the last" & _
            " completed bar). Streams live and updates automatically. Shows #N/A until histor" & _
            "y has loaded (a few seconds); use RTI_Status for details."
        Me.AdxExcelFunctionDescriptor1281.FunctionName = "RTI_Close"
        Me.AdxExcelFunctionDescriptor1281.IsThreadSafe = False
        Me.AdxExcelFunctionDescriptor1281.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor288)
        Me.AdxExcelFunctionDescriptor1281.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor289)
        Me.AdxExcelFunctionDescriptor1281.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor290)
        '
        'AdxExcelParameterDescriptor288
        '
        Me.AdxExcelParameterDescriptor288.Description = "Ticker symbol, e.g. AAPL"
        Me.AdxExcelParameterDescriptor288.ParameterName = "symbol"
        '
        'AdxExcelParameterDescriptor289
        '
        Me.AdxExcelParameterDescriptor289.Description = "Bar size in minutes (default 5). Regular session bars only, 09:30-16:00 ET"
        Me.AdxExcelParameterDescriptor289.ParameterName = "interval"
        '
        'AdxExcelParameterDescriptor290
        '
        Me.AdxExcelParameterDescriptor290.Description = "0 = bar now forming, 1 = last completed bar, 2 = the one before... or a time such" & _
            " as ""09:30"" for the bar containing it (ET)"
        Me.AdxExcelParameterDescriptor290.ParameterName = "index"
        '
        'AdxExcelFunctionDescriptor1282
        '
        Me.AdxExcelFunctionDescriptor1282.Description = "Volume traded within a bar (partial while the bar is forming). Streams live and up" & _
            "dates automatically. Shows #N/A until history has loaded (a few seconds); use RT" & _
            "I_Status for details."
        Me.AdxExcelFunctionDescriptor1282.FunctionName = "RTI_Volume"
        Me.AdxExcelFunctionDescriptor1282.IsThreadSafe = False
        Me.AdxExcelFunctionDescriptor1282.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor291)
        Me.AdxExcelFunctionDescriptor1282.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor292)
        Me.AdxExcelFunctionDescriptor1282.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor293)
        '
        'AdxExcelParameterDescriptor291
        '
        Me.AdxExcelParameterDescriptor291.Description = "Ticker symbol, e.g. AAPL"
        Me.AdxExcelParameterDescriptor291.ParameterName = "symbol"
        '
        'AdxExcelParameterDescriptor292
        '
        Me.AdxExcelParameterDescriptor292.Description = "Bar size in minutes (default 5). Regular session bars only, 09:30-16:00 ET"
        Me.AdxExcelParameterDescriptor292.ParameterName = "interval"
        '
        'AdxExcelParameterDescriptor293
        '
        Me.AdxExcelParameterDescriptor293.Description = "0 = bar now forming, 1 = last completed bar, 2 = the one before... or a time such" & _
            " as ""09:30"" for the bar containing it (ET)"
        Me.AdxExcelParameterDescriptor293.ParameterName = "index"
        '
        'AdxExcelFunctionDescriptor1283
        '
        Me.AdxExcelFunctionDescriptor1283.Description = "Start time (ET) of a bar, as an Excel date-time. Streams live and updates automati" & _
            "cally. Shows #N/A until history has loaded (a few seconds); use RTI_Status for d" & _
            "etails."
        Me.AdxExcelFunctionDescriptor1283.FunctionName = "RTI_Time"
        Me.AdxExcelFunctionDescriptor1283.IsThreadSafe = False
        Me.AdxExcelFunctionDescriptor1283.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor294)
        Me.AdxExcelFunctionDescriptor1283.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor295)
        Me.AdxExcelFunctionDescriptor1283.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor296)
        '
        'AdxExcelParameterDescriptor294
        '
        Me.AdxExcelParameterDescriptor294.Description = "Ticker symbol, e.g. AAPL"
        Me.AdxExcelParameterDescriptor294.ParameterName = "symbol"
        '
        'AdxExcelParameterDescriptor295
        '
        Me.AdxExcelParameterDescriptor295.Description = "Bar size in minutes (default 5). Regular session bars only, 09:30-16:00 ET"
        Me.AdxExcelParameterDescriptor295.ParameterName = "interval"
        '
        'AdxExcelParameterDescriptor296
        '
        Me.AdxExcelParameterDescriptor296.Description = "0 = bar now forming, 1 = last completed bar, 2 = the one before... or a time such" & _
            " as ""09:30"" for the bar containing it (ET)"
        Me.AdxExcelParameterDescriptor296.ParameterName = "index"
        '
        'AdxExcelFunctionDescriptor1284
        '
        Me.AdxExcelFunctionDescriptor1284.Description = "Any bar field by name: Last, Open, High, Low, Close, Volume, VWAP or Time. Streams" & _
            " live and updates automatically. Shows #N/A until history has loaded (a few seco" & _
            "nds); use RTI_Status for details."
        Me.AdxExcelFunctionDescriptor1284.FunctionName = "RTI_Stream_Value"
        Me.AdxExcelFunctionDescriptor1284.IsThreadSafe = False
        Me.AdxExcelFunctionDescriptor1284.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor297)
        Me.AdxExcelFunctionDescriptor1284.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor298)
        Me.AdxExcelFunctionDescriptor1284.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor299)
        Me.AdxExcelFunctionDescriptor1284.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor300)
        Me.AdxExcelFunctionDescriptor1284.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor301)
        '
        'AdxExcelParameterDescriptor297
        '
        Me.AdxExcelParameterDescriptor297.Description = "Ticker symbol, e.g. AAPL"
        Me.AdxExcelParameterDescriptor297.ParameterName = "symbol"
        '
        'AdxExcelParameterDescriptor298
        '
        Me.AdxExcelParameterDescriptor298.Description = "Bar size in minutes (default 5). Regular session bars only, 09:30-16:00 ET"
        Me.AdxExcelParameterDescriptor298.ParameterName = "interval"
        '
        'AdxExcelParameterDescriptor299
        '
        Me.AdxExcelParameterDescriptor299.Description = "Number of bars in the calculation, 1-200 (default 50) (only sizes the history load" & _
            "ed)"
        Me.AdxExcelParameterDescriptor299.ParameterName = "lookback"
        '
        'AdxExcelParameterDescriptor300
        '
        Me.AdxExcelParameterDescriptor300.Description = "Price field: Last, Open, High, Low, Close, Volume or VWAP (default Last)"
        Me.AdxExcelParameterDescriptor300.ParameterName = "field"
        '
        'AdxExcelParameterDescriptor301
        '
        Me.AdxExcelParameterDescriptor301.Description = "0 = bar now forming, 1 = last completed bar, 2 = the one before... or a time such" & _
            " as ""09:30"" for the bar containing it (ET)"
        Me.AdxExcelParameterDescriptor301.ParameterName = "index"
        '
        'AdxExcelFunctionDescriptor1285
        '
        Me.AdxExcelFunctionDescriptor1285.Description = "Simple moving average over the last N bars. Streams live and updates automatically" & _
            ". Shows #N/A until history has loaded (a few seconds); use RTI_Status for detail" & _
            "s."
        Me.AdxExcelFunctionDescriptor1285.FunctionName = "RTI_SMA"
        Me.AdxExcelFunctionDescriptor1285.IsThreadSafe = False
        Me.AdxExcelFunctionDescriptor1285.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor302)
        Me.AdxExcelFunctionDescriptor1285.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor303)
        Me.AdxExcelFunctionDescriptor1285.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor304)
        Me.AdxExcelFunctionDescriptor1285.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor305)
        Me.AdxExcelFunctionDescriptor1285.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor306)
        '
        'AdxExcelParameterDescriptor302
        '
        Me.AdxExcelParameterDescriptor302.Description = "Ticker symbol, e.g. AAPL"
        Me.AdxExcelParameterDescriptor302.ParameterName = "symbol"
        '
        'AdxExcelParameterDescriptor303
        '
        Me.AdxExcelParameterDescriptor303.Description = "Bar size in minutes (default 5). Regular session bars only, 09:30-16:00 ET"
        Me.AdxExcelParameterDescriptor303.ParameterName = "interval"
        '
        'AdxExcelParameterDescriptor304
        '
        Me.AdxExcelParameterDescriptor304.Description = "Number of bars in the calculation, 1-200 (default 20)"
        Me.AdxExcelParameterDescriptor304.ParameterName = "lookback"
        '
        'AdxExcelParameterDescriptor305
        '
        Me.AdxExcelParameterDescriptor305.Description = "Price field: Last, Open, High, Low, Close, Volume or VWAP (default Last)"
        Me.AdxExcelParameterDescriptor305.ParameterName = "field"
        '
        'AdxExcelParameterDescriptor306
        '
        Me.AdxExcelParameterDescriptor306.Description = "0 = bar now forming, 1 = last completed bar, 2 = the one before... or a time such" & _
            " as ""09:30"" for the bar containing it (ET)"
        Me.AdxExcelParameterDescriptor306.ParameterName = "index"
        '
        'AdxExcelFunctionDescriptor1286
        '
        Me.AdxExcelFunctionDescriptor1286.Description = "Exponential moving average over the last N bars. Streams live and updates automatic" & _
            "ally. Shows #N/A until history has loaded (a few seconds); use RTI_Status for de" & _
            "tails."
        Me.AdxExcelFunctionDescriptor1286.FunctionName = "RTI_EMA"
        Me.AdxExcelFunctionDescriptor1286.IsThreadSafe = False
        Me.AdxExcelFunctionDescriptor1286.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor307)
        Me.AdxExcelFunctionDescriptor1286.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor308)
        Me.AdxExcelFunctionDescriptor1286.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor309)
        Me.AdxExcelFunctionDescriptor1286.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor310)
        Me.AdxExcelFunctionDescriptor1286.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor311)
        '
        'AdxExcelParameterDescriptor307
        '
        Me.AdxExcelParameterDescriptor307.Description = "Ticker symbol, e.g. AAPL"
        Me.AdxExcelParameterDescriptor307.ParameterName = "symbol"
        '
        'AdxExcelParameterDescriptor308
        '
        Me.AdxExcelParameterDescriptor308.Description = "Bar size in minutes (default 5). Regular session bars only, 09:30-16:00 ET"
        Me.AdxExcelParameterDescriptor308.ParameterName = "interval"
        '
        'AdxExcelParameterDescriptor309
        '
        Me.AdxExcelParameterDescriptor309.Description = "Number of bars in the calculation, 1-200 (default 20)"
        Me.AdxExcelParameterDescriptor309.ParameterName = "lookback"
        '
        'AdxExcelParameterDescriptor310
        '
        Me.AdxExcelParameterDescriptor310.Description = "Price field: Last, Open, High, Low, Close, Volume or VWAP (default Last)"
        Me.AdxExcelParameterDescriptor310.ParameterName = "field"
        '
        'AdxExcelParameterDescriptor311
        '
        Me.AdxExcelParameterDescriptor311.Description = "0 = bar now forming, 1 = last completed bar, 2 = the one before... or a time such" & _
            " as ""09:30"" for the bar containing it (ET)"
        Me.AdxExcelParameterDescriptor311.ParameterName = "index"
        '
        'AdxExcelFunctionDescriptor1287
        '
        Me.AdxExcelFunctionDescriptor1287.Description = "Relative Strength Index (0-100) over the last N bars. Streams live and updates aut" & _
            "omatically. Shows #N/A until history has loaded (a few seconds); use RTI_Status " & _
            "for details."
        Me.AdxExcelFunctionDescriptor1287.FunctionName = "RTI_RSI"
        Me.AdxExcelFunctionDescriptor1287.IsThreadSafe = False
        Me.AdxExcelFunctionDescriptor1287.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor312)
        Me.AdxExcelFunctionDescriptor1287.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor313)
        Me.AdxExcelFunctionDescriptor1287.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor314)
        Me.AdxExcelFunctionDescriptor1287.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor315)
        Me.AdxExcelFunctionDescriptor1287.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor316)
        '
        'AdxExcelParameterDescriptor312
        '
        Me.AdxExcelParameterDescriptor312.Description = "Ticker symbol, e.g. AAPL"
        Me.AdxExcelParameterDescriptor312.ParameterName = "symbol"
        '
        'AdxExcelParameterDescriptor313
        '
        Me.AdxExcelParameterDescriptor313.Description = "Bar size in minutes (default 5). Regular session bars only, 09:30-16:00 ET"
        Me.AdxExcelParameterDescriptor313.ParameterName = "interval"
        '
        'AdxExcelParameterDescriptor314
        '
        Me.AdxExcelParameterDescriptor314.Description = "Number of bars in the calculation, 1-200 (default 20)"
        Me.AdxExcelParameterDescriptor314.ParameterName = "lookback"
        '
        'AdxExcelParameterDescriptor315
        '
        Me.AdxExcelParameterDescriptor315.Description = "Price field: Last, Open, High, Low, Close, Volume or VWAP (default Last)"
        Me.AdxExcelParameterDescriptor315.ParameterName = "field"
        '
        'AdxExcelParameterDescriptor316
        '
        Me.AdxExcelParameterDescriptor316.Description = "0 = bar now forming, 1 = last completed bar, 2 = the one before... or a time such" & _
            " as ""09:30"" for the bar containing it (ET)"
        Me.AdxExcelParameterDescriptor316.ParameterName = "index"
        '
        'AdxExcelFunctionDescriptor1288
        '
        Me.AdxExcelFunctionDescriptor1288.Description = "MACD (12/26/9): the MACD line, signal line or histogram by component. Streams live" & _
            " and updates automatically. Shows #N/A until history has loaded (a few seconds);" & _
            " use RTI_Status for details."
        Me.AdxExcelFunctionDescriptor1288.FunctionName = "RTI_MACD"
        Me.AdxExcelFunctionDescriptor1288.IsThreadSafe = False
        Me.AdxExcelFunctionDescriptor1288.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor317)
        Me.AdxExcelFunctionDescriptor1288.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor318)
        Me.AdxExcelFunctionDescriptor1288.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor319)
        Me.AdxExcelFunctionDescriptor1288.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor320)
        Me.AdxExcelFunctionDescriptor1288.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor321)
        Me.AdxExcelFunctionDescriptor1288.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor322)
        '
        'AdxExcelParameterDescriptor317
        '
        Me.AdxExcelParameterDescriptor317.Description = "Ticker symbol, e.g. AAPL"
        Me.AdxExcelParameterDescriptor317.ParameterName = "symbol"
        '
        'AdxExcelParameterDescriptor318
        '
        Me.AdxExcelParameterDescriptor318.Description = "Bar size in minutes (default 5). Regular session bars only, 09:30-16:00 ET"
        Me.AdxExcelParameterDescriptor318.ParameterName = "interval"
        '
        'AdxExcelParameterDescriptor319
        '
        Me.AdxExcelParameterDescriptor319.Description = "Number of bars in the calculation, 1-200 (default 50) (MACD always uses 12/26/9; t" & _
            "his only sizes the history loaded)"
        Me.AdxExcelParameterDescriptor319.ParameterName = "lookback"
        '
        'AdxExcelParameterDescriptor320
        '
        Me.AdxExcelParameterDescriptor320.Description = "Price field: Last, Open, High, Low, Close, Volume or VWAP (default Last)"
        Me.AdxExcelParameterDescriptor320.ParameterName = "field"
        '
        'AdxExcelParameterDescriptor321
        '
        Me.AdxExcelParameterDescriptor321.Description = """macd"", ""signal"" or ""histogram"" (default macd)"
        Me.AdxExcelParameterDescriptor321.ParameterName = "component"
        '
        'AdxExcelParameterDescriptor322
        '
        Me.AdxExcelParameterDescriptor322.Description = "0 = bar now forming, 1 = last completed bar, 2 = the one before... or a time such" & _
            " as ""09:30"" for the bar containing it (ET)"
        Me.AdxExcelParameterDescriptor322.ParameterName = "index"
        '
        'AdxExcelFunctionDescriptor1289
        '
        Me.AdxExcelFunctionDescriptor1289.Description = "MACD signal line (9-bar EMA of the 12/26 MACD line). Streams live and updates auto" & _
            "matically. Shows #N/A until history has loaded (a few seconds); use RTI_Status f" & _
            "or details."
        Me.AdxExcelFunctionDescriptor1289.FunctionName = "RTI_MACD_Signal"
        Me.AdxExcelFunctionDescriptor1289.IsThreadSafe = False
        Me.AdxExcelFunctionDescriptor1289.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor323)
        Me.AdxExcelFunctionDescriptor1289.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor324)
        Me.AdxExcelFunctionDescriptor1289.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor325)
        Me.AdxExcelFunctionDescriptor1289.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor326)
        Me.AdxExcelFunctionDescriptor1289.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor327)
        '
        'AdxExcelParameterDescriptor323
        '
        Me.AdxExcelParameterDescriptor323.Description = "Ticker symbol, e.g. AAPL"
        Me.AdxExcelParameterDescriptor323.ParameterName = "symbol"
        '
        'AdxExcelParameterDescriptor324
        '
        Me.AdxExcelParameterDescriptor324.Description = "Bar size in minutes (default 5). Regular session bars only, 09:30-16:00 ET"
        Me.AdxExcelParameterDescriptor324.ParameterName = "interval"
        '
        'AdxExcelParameterDescriptor325
        '
        Me.AdxExcelParameterDescriptor325.Description = "Number of bars in the calculation, 1-200 (default 50) (sizes the history loaded)"
        Me.AdxExcelParameterDescriptor325.ParameterName = "lookback"
        '
        'AdxExcelParameterDescriptor326
        '
        Me.AdxExcelParameterDescriptor326.Description = "Price field: Last, Open, High, Low, Close, Volume or VWAP (default Last)"
        Me.AdxExcelParameterDescriptor326.ParameterName = "field"
        '
        'AdxExcelParameterDescriptor327
        '
        Me.AdxExcelParameterDescriptor327.Description = "0 = bar now forming, 1 = last completed bar, 2 = the one before... or a time such" & _
            " as ""09:30"" for the bar containing it (ET)"
        Me.AdxExcelParameterDescriptor327.ParameterName = "index"
        '
        'AdxExcelFunctionDescriptor1290
        '
        Me.AdxExcelFunctionDescriptor1290.Description = "MACD histogram (MACD line minus signal line). Streams live and updates automaticall" & _
            "y. Shows #N/A until history has loaded (a few seconds); use RTI_Status for detai" & _
            "ls."
        Me.AdxExcelFunctionDescriptor1290.FunctionName = "RTI_MACD_Histogram"
        Me.AdxExcelFunctionDescriptor1290.IsThreadSafe = False
        Me.AdxExcelFunctionDescriptor1290.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor328)
        Me.AdxExcelFunctionDescriptor1290.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor329)
        Me.AdxExcelFunctionDescriptor1290.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor330)
        Me.AdxExcelFunctionDescriptor1290.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor331)
        Me.AdxExcelFunctionDescriptor1290.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor332)
        '
        'AdxExcelParameterDescriptor328
        '
        Me.AdxExcelParameterDescriptor328.Description = "Ticker symbol, e.g. AAPL"
        Me.AdxExcelParameterDescriptor328.ParameterName = "symbol"
        '
        'AdxExcelParameterDescriptor329
        '
        Me.AdxExcelParameterDescriptor329.Description = "Bar size in minutes (default 5). Regular session bars only, 09:30-16:00 ET"
        Me.AdxExcelParameterDescriptor329.ParameterName = "interval"
        '
        'AdxExcelParameterDescriptor330
        '
        Me.AdxExcelParameterDescriptor330.Description = "Number of bars in the calculation, 1-200 (default 50) (sizes the history loaded)"
        Me.AdxExcelParameterDescriptor330.ParameterName = "lookback"
        '
        'AdxExcelParameterDescriptor331
        '
        Me.AdxExcelParameterDescriptor331.Description = "Price field: Last, Open, High, Low, Close, Volume or VWAP (default Last)"
        Me.AdxExcelParameterDescriptor331.ParameterName = "field"
        '
        'AdxExcelParameterDescriptor332
        '
        Me.AdxExcelParameterDescriptor332.Description = "0 = bar now forming, 1 = last completed bar, 2 = the one before... or a time such" & _
            " as ""09:30"" for the bar containing it (ET)"
        Me.AdxExcelParameterDescriptor332.ParameterName = "index"
        '
        'AdxExcelFunctionDescriptor1291
        '
        Me.AdxExcelFunctionDescriptor1291.Description = "Bollinger Bands (N-bar SMA, 2 standard deviations): upper, middle or lower band. S" & _
            "treams live and updates automatically. Shows #N/A until history has loaded (a fe" & _
            "w seconds); use RTI_Status for details."
        Me.AdxExcelFunctionDescriptor1291.FunctionName = "RTI_BollingerBands"
        Me.AdxExcelFunctionDescriptor1291.IsThreadSafe = False
        Me.AdxExcelFunctionDescriptor1291.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor333)
        Me.AdxExcelFunctionDescriptor1291.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor334)
        Me.AdxExcelFunctionDescriptor1291.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor335)
        Me.AdxExcelFunctionDescriptor1291.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor336)
        Me.AdxExcelFunctionDescriptor1291.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor337)
        Me.AdxExcelFunctionDescriptor1291.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor338)
        '
        'AdxExcelParameterDescriptor333
        '
        Me.AdxExcelParameterDescriptor333.Description = "Ticker symbol, e.g. AAPL"
        Me.AdxExcelParameterDescriptor333.ParameterName = "symbol"
        '
        'AdxExcelParameterDescriptor334
        '
        Me.AdxExcelParameterDescriptor334.Description = "Bar size in minutes (default 5). Regular session bars only, 09:30-16:00 ET"
        Me.AdxExcelParameterDescriptor334.ParameterName = "interval"
        '
        'AdxExcelParameterDescriptor335
        '
        Me.AdxExcelParameterDescriptor335.Description = "Number of bars in the calculation, 1-200 (default 20)"
        Me.AdxExcelParameterDescriptor335.ParameterName = "lookback"
        '
        'AdxExcelParameterDescriptor336
        '
        Me.AdxExcelParameterDescriptor336.Description = "Price field: Last, Open, High, Low, Close, Volume or VWAP (default Last)"
        Me.AdxExcelParameterDescriptor336.ParameterName = "field"
        '
        'AdxExcelParameterDescriptor337
        '
        Me.AdxExcelParameterDescriptor337.Description = """upper"", ""middle"" or ""lower"" (default middle)"
        Me.AdxExcelParameterDescriptor337.ParameterName = "component"
        '
        'AdxExcelParameterDescriptor338
        '
        Me.AdxExcelParameterDescriptor338.Description = "0 = bar now forming, 1 = last completed bar, 2 = the one before... or a time such" & _
            " as ""09:30"" for the bar containing it (ET)"
        Me.AdxExcelParameterDescriptor338.ParameterName = "index"
        '
        'AdxExcelFunctionDescriptor1292
        '
        Me.AdxExcelFunctionDescriptor1292.Description = "Average True Range over the last N bars. Streams live and updates automatically. Sh" & _
            "ows #N/A until history has loaded (a few seconds); use RTI_Status for details."
        Me.AdxExcelFunctionDescriptor1292.FunctionName = "RTI_ATR"
        Me.AdxExcelFunctionDescriptor1292.IsThreadSafe = False
        Me.AdxExcelFunctionDescriptor1292.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor339)
        Me.AdxExcelFunctionDescriptor1292.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor340)
        Me.AdxExcelFunctionDescriptor1292.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor341)
        Me.AdxExcelFunctionDescriptor1292.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor342)
        '
        'AdxExcelParameterDescriptor339
        '
        Me.AdxExcelParameterDescriptor339.Description = "Ticker symbol, e.g. AAPL"
        Me.AdxExcelParameterDescriptor339.ParameterName = "symbol"
        '
        'AdxExcelParameterDescriptor340
        '
        Me.AdxExcelParameterDescriptor340.Description = "Bar size in minutes (default 5). Regular session bars only, 09:30-16:00 ET"
        Me.AdxExcelParameterDescriptor340.ParameterName = "interval"
        '
        'AdxExcelParameterDescriptor341
        '
        Me.AdxExcelParameterDescriptor341.Description = "Number of bars in the calculation, 1-200 (default 14)"
        Me.AdxExcelParameterDescriptor341.ParameterName = "lookback"
        '
        'AdxExcelParameterDescriptor342
        '
        Me.AdxExcelParameterDescriptor342.Description = "0 = bar now forming, 1 = last completed bar, 2 = the one before... or a time such" & _
            " as ""09:30"" for the bar containing it (ET)"
        Me.AdxExcelParameterDescriptor342.ParameterName = "index"
        '
        'AdxExcelFunctionDescriptor1293
        '
        Me.AdxExcelFunctionDescriptor1293.Description = "Stochastic oscillator: %K (N-bar, smoothed 3) or %D (3-bar average of %K). Streams" & _
            " live and updates automatically. Shows #N/A until history has loaded (a few seco" & _
            "nds); use RTI_Status for details."
        Me.AdxExcelFunctionDescriptor1293.FunctionName = "RTI_Stochastic"
        Me.AdxExcelFunctionDescriptor1293.IsThreadSafe = False
        Me.AdxExcelFunctionDescriptor1293.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor343)
        Me.AdxExcelFunctionDescriptor1293.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor344)
        Me.AdxExcelFunctionDescriptor1293.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor345)
        Me.AdxExcelFunctionDescriptor1293.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor346)
        Me.AdxExcelFunctionDescriptor1293.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor347)
        '
        'AdxExcelParameterDescriptor343
        '
        Me.AdxExcelParameterDescriptor343.Description = "Ticker symbol, e.g. AAPL"
        Me.AdxExcelParameterDescriptor343.ParameterName = "symbol"
        '
        'AdxExcelParameterDescriptor344
        '
        Me.AdxExcelParameterDescriptor344.Description = "Bar size in minutes (default 5). Regular session bars only, 09:30-16:00 ET"
        Me.AdxExcelParameterDescriptor344.ParameterName = "interval"
        '
        'AdxExcelParameterDescriptor345
        '
        Me.AdxExcelParameterDescriptor345.Description = "Number of bars in the calculation, 1-200 (default 14) (the %K period)"
        Me.AdxExcelParameterDescriptor345.ParameterName = "lookback"
        '
        'AdxExcelParameterDescriptor346
        '
        Me.AdxExcelParameterDescriptor346.Description = """k"" or ""d"" (default k)"
        Me.AdxExcelParameterDescriptor346.ParameterName = "component"
        '
        'AdxExcelParameterDescriptor347
        '
        Me.AdxExcelParameterDescriptor347.Description = "0 = bar now forming, 1 = last completed bar, 2 = the one before... or a time such" & _
            " as ""09:30"" for the bar containing it (ET)"
        Me.AdxExcelParameterDescriptor347.ParameterName = "index"
        '
        'AdxExcelFunctionDescriptor1294
        '
        Me.AdxExcelFunctionDescriptor1294.Description = "Average Directional Index (trend strength, 0-100) over the last N bars. Streams liv" & _
            "e and updates automatically. Shows #N/A until history has loaded (a few seconds" & _
            "); use RTI_Status for details."
        Me.AdxExcelFunctionDescriptor1294.FunctionName = "RTI_ADX"
        Me.AdxExcelFunctionDescriptor1294.IsThreadSafe = False
        Me.AdxExcelFunctionDescriptor1294.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor348)
        Me.AdxExcelFunctionDescriptor1294.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor349)
        Me.AdxExcelFunctionDescriptor1294.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor350)
        Me.AdxExcelFunctionDescriptor1294.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor351)
        '
        'AdxExcelParameterDescriptor348
        '
        Me.AdxExcelParameterDescriptor348.Description = "Ticker symbol, e.g. AAPL"
        Me.AdxExcelParameterDescriptor348.ParameterName = "symbol"
        '
        'AdxExcelParameterDescriptor349
        '
        Me.AdxExcelParameterDescriptor349.Description = "Bar size in minutes (default 5). Regular session bars only, 09:30-16:00 ET"
        Me.AdxExcelParameterDescriptor349.ParameterName = "interval"
        '
        'AdxExcelParameterDescriptor350
        '
        Me.AdxExcelParameterDescriptor350.Description = "Number of bars in the calculation, 1-200 (default 14)"
        Me.AdxExcelParameterDescriptor350.ParameterName = "lookback"
        '
        'AdxExcelParameterDescriptor351
        '
        Me.AdxExcelParameterDescriptor351.Description = "0 = bar now forming, 1 = last completed bar, 2 = the one before... or a time such" & _
            " as ""09:30"" for the bar containing it (ET)"
        Me.AdxExcelParameterDescriptor351.ParameterName = "index"
        '
        'AdxExcelFunctionDescriptor1295
        '
        Me.AdxExcelFunctionDescriptor1295.Description = "Volume-weighted average price for the session, as of a bar. Streams live and updat" & _
            "es automatically. Shows #N/A until history has loaded (a few seconds); use RTI_S" & _
            "tatus for details."
        Me.AdxExcelFunctionDescriptor1295.FunctionName = "RTI_VWAP"
        Me.AdxExcelFunctionDescriptor1295.IsThreadSafe = False
        Me.AdxExcelFunctionDescriptor1295.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor352)
        Me.AdxExcelFunctionDescriptor1295.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor353)
        Me.AdxExcelFunctionDescriptor1295.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor354)
        '
        'AdxExcelParameterDescriptor352
        '
        Me.AdxExcelParameterDescriptor352.Description = "Ticker symbol, e.g. AAPL"
        Me.AdxExcelParameterDescriptor352.ParameterName = "symbol"
        '
        'AdxExcelParameterDescriptor353
        '
        Me.AdxExcelParameterDescriptor353.Description = "Bar size in minutes (default 5). Regular session bars only, 09:30-16:00 ET"
        Me.AdxExcelParameterDescriptor353.ParameterName = "interval"
        '
        'AdxExcelParameterDescriptor354
        '
        Me.AdxExcelParameterDescriptor354.Description = "0 = bar now forming, 1 = last completed bar, 2 = the one before... or a time such" & _
            " as ""09:30"" for the bar containing it (ET)"
        Me.AdxExcelParameterDescriptor354.ParameterName = "index"
        '
        'AdxExcelFunctionDescriptor1296
        '
        Me.AdxExcelFunctionDescriptor1296.Description = "On-Balance Volume, cumulative over the loaded history. Streams live and updates au" & _
            "tomatically. Shows #N/A until history has loaded (a few seconds); use RTI_Status" & _
            " for details."
        Me.AdxExcelFunctionDescriptor1296.FunctionName = "RTI_OBV"
        Me.AdxExcelFunctionDescriptor1296.IsThreadSafe = False
        Me.AdxExcelFunctionDescriptor1296.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor355)
        Me.AdxExcelFunctionDescriptor1296.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor356)
        Me.AdxExcelFunctionDescriptor1296.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor357)
        '
        'AdxExcelParameterDescriptor355
        '
        Me.AdxExcelParameterDescriptor355.Description = "Ticker symbol, e.g. AAPL"
        Me.AdxExcelParameterDescriptor355.ParameterName = "symbol"
        '
        'AdxExcelParameterDescriptor356
        '
        Me.AdxExcelParameterDescriptor356.Description = "Bar size in minutes (default 5). Regular session bars only, 09:30-16:00 ET"
        Me.AdxExcelParameterDescriptor356.ParameterName = "interval"
        '
        'AdxExcelParameterDescriptor357
        '
        Me.AdxExcelParameterDescriptor357.Description = "0 = bar now forming, 1 = last completed bar, 2 = the one before... or a time such" & _
            " as ""09:30"" for the bar containing it (ET)"
        Me.AdxExcelParameterDescriptor357.ParameterName = "index"
        '
        'AdxExcelFunctionDescriptor1297
        '
        Me.AdxExcelFunctionDescriptor1297.Description = "Money Flow Index (volume-weighted RSI, 0-100) over the last N bars. Streams live an" & _
            "d updates automatically. Shows #N/A until history has loaded (a few seconds); us" & _
            "e RTI_Status for details."
        Me.AdxExcelFunctionDescriptor1297.FunctionName = "RTI_MFI"
        Me.AdxExcelFunctionDescriptor1297.IsThreadSafe = False
        Me.AdxExcelFunctionDescriptor1297.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor358)
        Me.AdxExcelFunctionDescriptor1297.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor359)
        Me.AdxExcelFunctionDescriptor1297.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor360)
        Me.AdxExcelFunctionDescriptor1297.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor361)
        '
        'AdxExcelParameterDescriptor358
        '
        Me.AdxExcelParameterDescriptor358.Description = "Ticker symbol, e.g. AAPL"
        Me.AdxExcelParameterDescriptor358.ParameterName = "symbol"
        '
        'AdxExcelParameterDescriptor359
        '
        Me.AdxExcelParameterDescriptor359.Description = "Bar size in minutes (default 5). Regular session bars only, 09:30-16:00 ET"
        Me.AdxExcelParameterDescriptor359.ParameterName = "interval"
        '
        'AdxExcelParameterDescriptor360
        '
        Me.AdxExcelParameterDescriptor360.Description = "Number of bars in the calculation, 1-200 (default 14)"
        Me.AdxExcelParameterDescriptor360.ParameterName = "lookback"
        '
        'AdxExcelParameterDescriptor361
        '
        Me.AdxExcelParameterDescriptor361.Description = "0 = bar now forming, 1 = last completed bar, 2 = the one before... or a time such" & _
            " as ""09:30"" for the bar containing it (ET)"
        Me.AdxExcelParameterDescriptor361.ParameterName = "index"
        '
        'AdxExcelFunctionDescriptor1298
        '
        Me.AdxExcelFunctionDescriptor1298.Description = "Accumulation/Distribution line, cumulative over the loaded history. Streams live a" & _
            "nd updates automatically. Shows #N/A until history has loaded (a few seconds); u" & _
            "se RTI_Status for details."
        Me.AdxExcelFunctionDescriptor1298.FunctionName = "RTI_AD"
        Me.AdxExcelFunctionDescriptor1298.IsThreadSafe = False
        Me.AdxExcelFunctionDescriptor1298.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor362)
        Me.AdxExcelFunctionDescriptor1298.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor363)
        Me.AdxExcelFunctionDescriptor1298.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor364)
        '
        'AdxExcelParameterDescriptor362
        '
        Me.AdxExcelParameterDescriptor362.Description = "Ticker symbol, e.g. AAPL"
        Me.AdxExcelParameterDescriptor362.ParameterName = "symbol"
        '
        'AdxExcelParameterDescriptor363
        '
        Me.AdxExcelParameterDescriptor363.Description = "Bar size in minutes (default 5). Regular session bars only, 09:30-16:00 ET"
        Me.AdxExcelParameterDescriptor363.ParameterName = "interval"
        '
        'AdxExcelParameterDescriptor364
        '
        Me.AdxExcelParameterDescriptor364.Description = "0 = bar now forming, 1 = last completed bar, 2 = the one before... or a time such" & _
            " as ""09:30"" for the bar containing it (ET)"
        Me.AdxExcelParameterDescriptor364.ParameterName = "index"
        '
        'AdxExcelFunctionDescriptor1299
        '
        Me.AdxExcelFunctionDescriptor1299.Description = "Closing price of the 1-minute bar starting at the given time (ET), today or, befor" & _
            "e the open, the last session. Streams live and updates automatically. Shows #N/A" & _
            " until history has loaded (a few seconds); use RTI_Status for details."
        Me.AdxExcelFunctionDescriptor1299.FunctionName = "RTI_Price_At_Min"
        Me.AdxExcelFunctionDescriptor1299.IsThreadSafe = False
        Me.AdxExcelFunctionDescriptor1299.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor365)
        Me.AdxExcelFunctionDescriptor1299.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor366)
        '
        'AdxExcelParameterDescriptor365
        '
        Me.AdxExcelParameterDescriptor365.Description = "Ticker symbol, e.g. AAPL"
        Me.AdxExcelParameterDescriptor365.ParameterName = "symbol"
        '
        'AdxExcelParameterDescriptor366
        '
        Me.AdxExcelParameterDescriptor366.Description = "Time of day in ET, e.g. ""09:35"" or a cell containing a time"
        Me.AdxExcelParameterDescriptor366.ParameterName = "time"
        '
        'AdxExcelFunctionDescriptor1300
        '
        Me.AdxExcelFunctionDescriptor1300.Description = "Volume of the 1-minute bar starting at the given time (ET), today or, before the o" & _
            "pen, the last session. Streams live and updates automatically. Shows #N/A until " & _
            "history has loaded (a few seconds); use RTI_Status for details."
        Me.AdxExcelFunctionDescriptor1300.FunctionName = "RTI_Volume_At_Min"
        Me.AdxExcelFunctionDescriptor1300.IsThreadSafe = False
        Me.AdxExcelFunctionDescriptor1300.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor367)
        Me.AdxExcelFunctionDescriptor1300.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor368)
        '
        'AdxExcelParameterDescriptor367
        '
        Me.AdxExcelParameterDescriptor367.Description = "Ticker symbol, e.g. AAPL"
        Me.AdxExcelParameterDescriptor367.ParameterName = "symbol"
        '
        'AdxExcelParameterDescriptor368
        '
        Me.AdxExcelParameterDescriptor368.Description = "Time of day in ET, e.g. ""09:35"" or a cell containing a time"
        Me.AdxExcelParameterDescriptor368.ParameterName = "time"
        '
        'AdxExcelFunctionDescriptor1301
        '
        Me.AdxExcelFunctionDescriptor1301.Description = "Latest price minus the close of the 1-minute bar at the given time (ET), today or," & _
            " before the open, the last session. Streams live and updates automatically. Show" & _
            "s #N/A until history has loaded (a few seconds); use RTI_Status for details."
        Me.AdxExcelFunctionDescriptor1301.FunctionName = "RTI_Price_Change_From_Min"
        Me.AdxExcelFunctionDescriptor1301.IsThreadSafe = False
        Me.AdxExcelFunctionDescriptor1301.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor369)
        Me.AdxExcelFunctionDescriptor1301.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor370)
        '
        'AdxExcelParameterDescriptor369
        '
        Me.AdxExcelParameterDescriptor369.Description = "Ticker symbol, e.g. AAPL"
        Me.AdxExcelParameterDescriptor369.ParameterName = "symbol"
        '
        'AdxExcelParameterDescriptor370
        '
        Me.AdxExcelParameterDescriptor370.Description = "Time of day in ET, e.g. ""09:35"" or a cell containing a time"
        Me.AdxExcelParameterDescriptor370.ParameterName = "time"
        '
        'AdxExcelFunctionDescriptor1302
        '
        Me.AdxExcelFunctionDescriptor1302.Description = "Change since the 1-minute bar at the given time, as a fraction (0.0123 = 1.23%; fo" & _
            "rmat the cell as %). Streams live and updates automatically. Shows #N/A until his" & _
            "tory has loaded (a few seconds); use RTI_Status for details."
        Me.AdxExcelFunctionDescriptor1302.FunctionName = "RTI_Price_ChangePct_From_Min"
        Me.AdxExcelFunctionDescriptor1302.IsThreadSafe = False
        Me.AdxExcelFunctionDescriptor1302.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor371)
        Me.AdxExcelFunctionDescriptor1302.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor372)
        '
        'AdxExcelParameterDescriptor371
        '
        Me.AdxExcelParameterDescriptor371.Description = "Ticker symbol, e.g. AAPL"
        Me.AdxExcelParameterDescriptor371.ParameterName = "symbol"
        '
        'AdxExcelParameterDescriptor372
        '
        Me.AdxExcelParameterDescriptor372.Description = "Time of day in ET, e.g. ""09:35"" or a cell containing a time"
        Me.AdxExcelParameterDescriptor372.ParameterName = "time"
        '
        'AdxExcelFunctionDescriptor1303
        '
        Me.AdxExcelFunctionDescriptor1303.Description = "Closing price of the 1-minute bar N minutes ago. Streams live and updates automatic" & _
            "ally. Shows #N/A until history has loaded (a few seconds); use RTI_Status for de" & _
            "tails."
        Me.AdxExcelFunctionDescriptor1303.FunctionName = "RTI_Price_X_Min_Ago"
        Me.AdxExcelFunctionDescriptor1303.IsThreadSafe = False
        Me.AdxExcelFunctionDescriptor1303.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor373)
        Me.AdxExcelFunctionDescriptor1303.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor374)
        '
        'AdxExcelParameterDescriptor373
        '
        Me.AdxExcelParameterDescriptor373.Description = "Ticker symbol, e.g. AAPL"
        Me.AdxExcelParameterDescriptor373.ParameterName = "symbol"
        '
        'AdxExcelParameterDescriptor374
        '
        Me.AdxExcelParameterDescriptor374.Description = "Minutes back from now (1-minute bars)"
        Me.AdxExcelParameterDescriptor374.ParameterName = "minutesAgo"
        '
        'AdxExcelFunctionDescriptor1304
        '
        Me.AdxExcelFunctionDescriptor1304.Description = "Latest price minus the price N minutes ago. Streams live and updates automatically" & _
            ". Shows #N/A until history has loaded (a few seconds); use RTI_Status for detail" & _
            "s."
        Me.AdxExcelFunctionDescriptor1304.FunctionName = "RTI_PriceChange_X_Min_Ago"
        Me.AdxExcelFunctionDescriptor1304.IsThreadSafe = False
        Me.AdxExcelFunctionDescriptor1304.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor375)
        Me.AdxExcelFunctionDescriptor1304.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor376)
        '
        'AdxExcelParameterDescriptor375
        '
        Me.AdxExcelParameterDescriptor375.Description = "Ticker symbol, e.g. AAPL"
        Me.AdxExcelParameterDescriptor375.ParameterName = "symbol"
        '
        'AdxExcelParameterDescriptor376
        '
        Me.AdxExcelParameterDescriptor376.Description = "Minutes back from now (1-minute bars)"
        Me.AdxExcelParameterDescriptor376.ParameterName = "minutesAgo"
        '
        'AdxExcelFunctionDescriptor1305
        '
        Me.AdxExcelFunctionDescriptor1305.Description = "Change over the last N minutes as a fraction (0.0123 = 1.23%; format the cell as %)" & _
            ". Streams live and updates automatically. Shows #N/A until history has loaded (a" & _
            " few seconds); use RTI_Status for details."
        Me.AdxExcelFunctionDescriptor1305.FunctionName = "RTI_PriceChangePct_X_Min_Ago"
        Me.AdxExcelFunctionDescriptor1305.IsThreadSafe = False
        Me.AdxExcelFunctionDescriptor1305.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor377)
        Me.AdxExcelFunctionDescriptor1305.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor378)
        '
        'AdxExcelParameterDescriptor377
        '
        Me.AdxExcelParameterDescriptor377.Description = "Ticker symbol, e.g. AAPL"
        Me.AdxExcelParameterDescriptor377.ParameterName = "symbol"
        '
        'AdxExcelParameterDescriptor378
        '
        Me.AdxExcelParameterDescriptor378.Description = "Minutes back from now (1-minute bars)"
        Me.AdxExcelParameterDescriptor378.ParameterName = "minutesAgo"
        '
        'AdxExcelFunctionDescriptor1306
        '
        Me.AdxExcelFunctionDescriptor1306.Description = "Highest bar high over the last N minutes. Streams live and updates automatically. S" & _
            "hows #N/A until history has loaded (a few seconds); use RTI_Status for details."
        Me.AdxExcelFunctionDescriptor1306.FunctionName = "RTI_HighestPrice_in_X_Mins"
        Me.AdxExcelFunctionDescriptor1306.IsThreadSafe = False
        Me.AdxExcelFunctionDescriptor1306.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor379)
        Me.AdxExcelFunctionDescriptor1306.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor380)
        '
        'AdxExcelParameterDescriptor379
        '
        Me.AdxExcelParameterDescriptor379.Description = "Ticker symbol, e.g. AAPL"
        Me.AdxExcelParameterDescriptor379.ParameterName = "symbol"
        '
        'AdxExcelParameterDescriptor380
        '
        Me.AdxExcelParameterDescriptor380.Description = "Minutes back from now (1-minute bars)"
        Me.AdxExcelParameterDescriptor380.ParameterName = "minutesAgo"
        '
        'AdxExcelFunctionDescriptor1307
        '
        Me.AdxExcelFunctionDescriptor1307.Description = "Lowest bar low over the last N minutes. Streams live and updates automatically. Sho" & _
            "ws #N/A until history has loaded (a few seconds); use RTI_Status for details."
        Me.AdxExcelFunctionDescriptor1307.FunctionName = "RTI_LowestPrice_in_X_Mins"
        Me.AdxExcelFunctionDescriptor1307.IsThreadSafe = False
        Me.AdxExcelFunctionDescriptor1307.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor381)
        Me.AdxExcelFunctionDescriptor1307.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor382)
        '
        'AdxExcelParameterDescriptor381
        '
        Me.AdxExcelParameterDescriptor381.Description = "Ticker symbol, e.g. AAPL"
        Me.AdxExcelParameterDescriptor381.ParameterName = "symbol"
        '
        'AdxExcelParameterDescriptor382
        '
        Me.AdxExcelParameterDescriptor382.Description = "Minutes back from now (1-minute bars)"
        Me.AdxExcelParameterDescriptor382.ParameterName = "minutesAgo"
        '
        'AdxExcelFunctionDescriptor1308
        '
        Me.AdxExcelFunctionDescriptor1308.Description = "Diagnostics for a symbol: bars held, history load state, streaming state and market" & _
            " state. Explains why an RTI cell shows #N/A."
        Me.AdxExcelFunctionDescriptor1308.FunctionName = "RTI_Status"
        Me.AdxExcelFunctionDescriptor1308.IsThreadSafe = False
        Me.AdxExcelFunctionDescriptor1308.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor383)
        Me.AdxExcelFunctionDescriptor1308.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor384)
        Me.AdxExcelFunctionDescriptor1308.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor385)
        '
        'AdxExcelParameterDescriptor383
        '
        Me.AdxExcelParameterDescriptor383.Description = "Ticker symbol, e.g. AAPL"
        Me.AdxExcelParameterDescriptor383.ParameterName = "symbol"
        '
        'AdxExcelParameterDescriptor384
        '
        Me.AdxExcelParameterDescriptor384.Description = "Bar size in minutes to report on (default 5)"
        Me.AdxExcelParameterDescriptor384.ParameterName = "interval"
        '
        'AdxExcelParameterDescriptor385
        '
        Me.AdxExcelParameterDescriptor385.Description = "Bars needed by your formula, to report readiness (default 20)"
        Me.AdxExcelParameterDescriptor385.ParameterName = "lookback"
        '
        'AdxExcelFunctionDescriptor1309
        '
        Me.AdxExcelFunctionDescriptor1309.Description = "Same as StrikeNext. Kept for workbooks built on the 9.6 previews."
        Me.AdxExcelFunctionDescriptor1309.FunctionName = "StrikeNextNow"
        Me.AdxExcelFunctionDescriptor1309.IsHidden = True
        Me.AdxExcelFunctionDescriptor1309.IsThreadSafe = False
        '
        'AdxExcelParameterDescriptor386
        '
        Me.AdxExcelParameterDescriptor386.Description = "Underlying ticker, e.g. AAPL"
        Me.AdxExcelParameterDescriptor386.ParameterName = "Symbol"
        '
        'AdxExcelParameterDescriptor387
        '
        Me.AdxExcelParameterDescriptor387.Description = "Strikes from the price: 0 = first strike at or above it, 1 = next up, -1 = first " & _
            "below. Or atm, itm_call_n, otm_call_n, itm_put_n, otm_put_n, near_<price>, <pct>" & _
            "_percent_poa_<above|below>_<call|put>"
        Me.AdxExcelParameterDescriptor387.ParameterName = "NumberOfStrike"
        '
        'AdxExcelParameterDescriptor388
        '
        Me.AdxExcelParameterDescriptor388.Description = "Optional expiration date; omitted = nearest expiration"
        Me.AdxExcelParameterDescriptor388.ParameterName = "ExpirationDate"
        '
        'XLLModule1
        '
        Me.AddinName = "NorriRia"
        Me.Modules.Add(Me.AdxxllAdditionalModuleItem1)
        Me.Modules.Add(Me.AdxxllAdditionalModuleItem2)
        Me.Modules.Add(Me.AdxxllAdditionalModuleItem3)
        Me.Modules.Add(Me.AdxxllAdditionalModuleItem4)

    End Sub

End Class
