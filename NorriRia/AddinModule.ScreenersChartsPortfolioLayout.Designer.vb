#Region " Imports "
Imports System
Imports Microsoft.VisualBasic
Imports AddinExpress.MSO
Imports Microsoft.Win32
#End Region

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart6()

        Me.AdxRibbonButton33.ImageMso = "SymbolInsert"
        Me.AdxRibbonButton33.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton33.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton34
        '
        Me.AdxRibbonButton34.Caption = "Vector Trigonometric Cos"
        Me.AdxRibbonButton34.Description = "COS"
        Me.AdxRibbonButton34.Id = "adxRibbonButton_0db0de69ebc74567a16907a2aa043214"
        Me.AdxRibbonButton34.ImageMso = "SymbolInsert"
        Me.AdxRibbonButton34.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton34.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton35
        '
        Me.AdxRibbonButton35.Caption = "Vector Trigonometric Cosh"
        Me.AdxRibbonButton35.Description = "COSH"
        Me.AdxRibbonButton35.Id = "adxRibbonButton_9ab133994cba4e5ab9f8f1e7270937e0"
        Me.AdxRibbonButton35.ImageMso = "SymbolInsert"
        Me.AdxRibbonButton35.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton35.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton36
        '
        Me.AdxRibbonButton36.Caption = "Vector Arithmetic Exp"
        Me.AdxRibbonButton36.Description = "EXP"
        Me.AdxRibbonButton36.Id = "adxRibbonButton_38b7ea0d731543ab94d6937eb60103ab"
        Me.AdxRibbonButton36.ImageMso = "SymbolInsert"
        Me.AdxRibbonButton36.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton36.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton37
        '
        Me.AdxRibbonButton37.Caption = "Vector Floor"
        Me.AdxRibbonButton37.Description = "FLOOR"
        Me.AdxRibbonButton37.Id = "adxRibbonButton_bd9492f9ca5249209aabae11347d2082"
        Me.AdxRibbonButton37.ImageMso = "SymbolInsert"
        Me.AdxRibbonButton37.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton37.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton38
        '
        Me.AdxRibbonButton38.Caption = "Vector Log Natural"
        Me.AdxRibbonButton38.Description = "LN"
        Me.AdxRibbonButton38.Id = "adxRibbonButton_96dafcdd26f04e29933dfbd0f0669933"
        Me.AdxRibbonButton38.ImageMso = "SymbolInsert"
        Me.AdxRibbonButton38.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton38.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton39
        '
        Me.AdxRibbonButton39.Caption = "Vector Log10"
        Me.AdxRibbonButton39.Description = "LOG10"
        Me.AdxRibbonButton39.Id = "adxRibbonButton_650ac8b345f2457db273e1e9979f00d4"
        Me.AdxRibbonButton39.ImageMso = "SymbolInsert"
        Me.AdxRibbonButton39.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton39.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton40
        '
        Me.AdxRibbonButton40.Caption = "Vector Trigonometric Sin"
        Me.AdxRibbonButton40.Description = "SIN"
        Me.AdxRibbonButton40.Id = "adxRibbonButton_77bc4cabe66d4dcd934e503296798ff3"
        Me.AdxRibbonButton40.ImageMso = "SymbolInsert"
        Me.AdxRibbonButton40.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton40.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton41
        '
        Me.AdxRibbonButton41.Caption = "Vector Trigonometric Sinh"
        Me.AdxRibbonButton41.Description = "SINH"
        Me.AdxRibbonButton41.Id = "adxRibbonButton_26d7f2e3609e4d3380c5a6a68dec5440"
        Me.AdxRibbonButton41.ImageMso = "SymbolInsert"
        Me.AdxRibbonButton41.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton41.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton42
        '
        Me.AdxRibbonButton42.Caption = "Vector Square Root"
        Me.AdxRibbonButton42.Description = "SQRT"
        Me.AdxRibbonButton42.Id = "adxRibbonButton_f3d756932db04521a353a5ae697bd0eb"
        Me.AdxRibbonButton42.ImageMso = "SymbolInsert"
        Me.AdxRibbonButton42.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton42.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton43
        '
        Me.AdxRibbonButton43.Caption = "Vector Trigonometric Tan"
        Me.AdxRibbonButton43.Description = "TAN"
        Me.AdxRibbonButton43.Id = "adxRibbonButton_301ad242a70745d5bcb889396a46c15c"
        Me.AdxRibbonButton43.ImageMso = "SymbolInsert"
        Me.AdxRibbonButton43.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton43.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton44
        '
        Me.AdxRibbonButton44.Caption = "Vector Trigonometric Tanh"
        Me.AdxRibbonButton44.Description = "TANH"
        Me.AdxRibbonButton44.Id = "adxRibbonButton_37809b66a37c47be81caddc4e1103133"
        Me.AdxRibbonButton44.ImageMso = "SymbolInsert"
        Me.AdxRibbonButton44.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton44.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonGroup7
        '
        Me.AdxRibbonGroup7.Controls.Add(Me.AdxRibbonSplitButton17)
        Me.AdxRibbonGroup7.Id = "adxRibbonGroup_41fec8d064064123b478603bca8166f0"
        Me.AdxRibbonGroup7.ImageMso = "ZoomPrintPreviewExcel"
        Me.AdxRibbonGroup7.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonGroup7.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonSplitButton17
        '
        Me.AdxRibbonSplitButton17.Caption = "Screeners"
        Me.AdxRibbonSplitButton17.Controls.Add(Me.AdxRibbonMenu16)
        Me.AdxRibbonSplitButton17.Id = "adxRibbonSplitButton_1f9f645fa4f842999de4884d77f68ef0"
        Me.AdxRibbonSplitButton17.ImageMso = "ApplyFilter"
        Me.AdxRibbonSplitButton17.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonSplitButton17.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonSplitButton17.Size = AddinExpress.MSO.ADXRibbonXControlSize.adxRibbonXControlSizeLarge
        '
        'AdxRibbonMenu16
        '
        Me.AdxRibbonMenu16.Caption = "AdxRibbonMenu16"
        Me.AdxRibbonMenu16.Controls.Add(Me.AdxRibbonButton91)
        Me.AdxRibbonMenu16.Controls.Add(Me.bt_fundamental_screener)
        Me.AdxRibbonMenu16.Controls.Add(Me.AdxRibbonButton87)
        Me.AdxRibbonMenu16.Controls.Add(Me.AdxRibbonButton161)
        Me.AdxRibbonMenu16.Controls.Add(Me.bt_ex_dividend_date_yesterday)
        Me.AdxRibbonMenu16.Controls.Add(Me.bt_upcoming_dividend_dates)
        Me.AdxRibbonMenu16.Controls.Add(Me.AdxRibbonButton176)
        Me.AdxRibbonMenu16.Controls.Add(Me.AdxRibbonButton14)
        Me.AdxRibbonMenu16.Controls.Add(Me.AdxRibbonButton232)
        Me.AdxRibbonMenu16.Controls.Add(Me.OptionScreenerBtn)
        Me.AdxRibbonMenu16.Controls.Add(Me.OptionProfitCalculatorBtn)
        Me.AdxRibbonMenu16.Id = "adxRibbonMenu_bba452bce3fa4405a40be79c0a7b70c4"
        Me.AdxRibbonMenu16.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonMenu16.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonMenu16.Visible = False
        '
        'AdxRibbonButton91
        '
        Me.AdxRibbonButton91.Caption = "Technical Screener"
        Me.AdxRibbonButton91.Id = "adxRibbonButton_524e4367436a4e09a44fd0c64caf4889"
        Me.AdxRibbonButton91.ImageMso = "FilePrintPreview"
        Me.AdxRibbonButton91.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton91.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton91.Visible = False
        '
        'bt_fundamental_screener
        '
        Me.bt_fundamental_screener.Caption = "Fundamental Screener"
        Me.bt_fundamental_screener.Controls.Add(Me.AdxRibbonMenu20)
        Me.bt_fundamental_screener.Id = "adxRibbonSplitButton_8d42c51d029b4c62be03509d08d74496"
        Me.bt_fundamental_screener.ImageMso = "FilePrintPreview"
        Me.bt_fundamental_screener.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.bt_fundamental_screener.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.bt_fundamental_screener.Visible = False
        '
        'AdxRibbonMenu20
        '
        Me.AdxRibbonMenu20.Caption = "AdxRibbonMenu20"
        Me.AdxRibbonMenu20.Controls.Add(Me.AdxRibbonButton165)
        Me.AdxRibbonMenu20.Controls.Add(Me.btn_dash_1)
        Me.AdxRibbonMenu20.Controls.Add(Me.AdxRibbonButton164)
        Me.AdxRibbonMenu20.Id = "adxRibbonMenu_ba8abd60712d4541a12553a80a78ccc6"
        Me.AdxRibbonMenu20.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonMenu20.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonMenu20.Visible = False
        '
        'AdxRibbonButton165
        '
        Me.AdxRibbonButton165.Caption = "Stock Screener"
        Me.AdxRibbonButton165.Id = "adxRibbonButton_c4aabfa4c5f34a388457013192779f98"
        Me.AdxRibbonButton165.ImageMso = "FilePrintPreview"
        Me.AdxRibbonButton165.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton165.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton165.Visible = False
        '
        'btn_dash_1
        '
        Me.btn_dash_1.Caption = "Review Key Business Metrics"
        Me.btn_dash_1.Id = "adxRibbonButton_a436027be9b046babd1af546759c8e30"
        Me.btn_dash_1.ImageMso = "FilePrintPreview"
        Me.btn_dash_1.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btn_dash_1.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.btn_dash_1.Visible = False
        '
        'AdxRibbonButton164
        '
        Me.AdxRibbonButton164.Caption = "Compare Stocks for Key Business Metrics"
        Me.AdxRibbonButton164.Id = "adxRibbonButton_35dbb080c1184ad3bfbcc1b664fd595d"
        Me.AdxRibbonButton164.ImageMso = "FilePrintPreview"
        Me.AdxRibbonButton164.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton164.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton164.Visible = False
        '
        'AdxRibbonButton87
        '
        Me.AdxRibbonButton87.Caption = "RSI (14 Days) Overbought"
        Me.AdxRibbonButton87.Id = "adxRibbonButton_ac3625307db14fd4a96fa2914d25b094"
        Me.AdxRibbonButton87.ImageMso = "FilePrintPreview"
        Me.AdxRibbonButton87.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton87.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton87.Visible = False
        '
        'AdxRibbonButton161
        '
        Me.AdxRibbonButton161.Caption = "RSI (14 Days) Oversold"
        Me.AdxRibbonButton161.Id = "adxRibbonButton_246c6bae0353453892ad54dbdd00d968"
        Me.AdxRibbonButton161.ImageMso = "FilePrintPreview"
        Me.AdxRibbonButton161.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton161.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton161.Visible = False
        '
        'bt_ex_dividend_date_yesterday
        '
        Me.bt_ex_dividend_date_yesterday.Caption = "Ex-Dividend Dates Yesterday"
        Me.bt_ex_dividend_date_yesterday.Id = "adxRibbonButton_f8a20002b8a2491d9336e593a878ff46"
        Me.bt_ex_dividend_date_yesterday.ImageMso = "FilePrintPreview"
        Me.bt_ex_dividend_date_yesterday.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.bt_ex_dividend_date_yesterday.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.bt_ex_dividend_date_yesterday.Visible = False
        '
        'bt_upcoming_dividend_dates
        '
        Me.bt_upcoming_dividend_dates.Caption = "Upcoming Ex-Dividend Dates"
        Me.bt_upcoming_dividend_dates.Id = "adxRibbonButton_b823e0760dce4aabbe8d13cd208b06c0"
        Me.bt_upcoming_dividend_dates.ImageMso = "FilePrintPreview"
        Me.bt_upcoming_dividend_dates.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.bt_upcoming_dividend_dates.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.bt_upcoming_dividend_dates.Visible = False
        '
        'AdxRibbonButton176
        '
        Me.AdxRibbonButton176.Caption = "Fundamental Screener"
        Me.AdxRibbonButton176.Id = "adxRibbonButton_094712f8ad8f4a7cb2f323490972093d"
        Me.AdxRibbonButton176.ImageMso = "FilePrintPreview"
        Me.AdxRibbonButton176.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton176.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton176.Visible = False
        '
        'AdxRibbonButton14
        '
        Me.AdxRibbonButton14.Caption = "Stock Screener"
        Me.AdxRibbonButton14.Id = "adxRibbonButton_f74c2b95ebe44c33a42c5c14aaeb0698"
        Me.AdxRibbonButton14.ImageMso = "ApplyFilter"
        Me.AdxRibbonButton14.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton14.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton14.Size = AddinExpress.MSO.ADXRibbonXControlSize.adxRibbonXControlSizeLarge
        '
        'AdxRibbonButton232
        '
        Me.AdxRibbonButton232.Caption = "Pre-built Screens"
        Me.AdxRibbonButton232.Id = "adxRibbonButton_6a8ec30af801459bb698d9748f278a5f"
        Me.AdxRibbonButton232.ImageMso = "ApplyFilter"
        Me.AdxRibbonButton232.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton232.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'OptionScreenerBtn
        '
        Me.OptionScreenerBtn.Caption = "Option Screener"
        Me.OptionScreenerBtn.Id = "adxRibbonButton_cb23d8e497d34d78b017dbce7fa8e339"
        Me.OptionScreenerBtn.ImageMso = "ApplyFilter"
        Me.OptionScreenerBtn.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.OptionScreenerBtn.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.OptionScreenerBtn.Size = AddinExpress.MSO.ADXRibbonXControlSize.adxRibbonXControlSizeLarge
        '
        'OptionProfitCalculatorBtn
        '
        Me.OptionProfitCalculatorBtn.Caption = "Options Profit Calculator"
        Me.OptionProfitCalculatorBtn.Id = "adxRibbonButton_f1a58303b3d446e4bf8095ad4462172c"
        Me.OptionProfitCalculatorBtn.ImageMso = "ApplyFilter"
        Me.OptionProfitCalculatorBtn.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.OptionProfitCalculatorBtn.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.OptionProfitCalculatorBtn.Size = AddinExpress.MSO.ADXRibbonXControlSize.adxRibbonXControlSizeLarge
        '
        'AdxRibbonGroup4
        '
        Me.AdxRibbonGroup4.Controls.Add(Me.AdxRibbonSplitButton29)
        Me.AdxRibbonGroup4.Id = "adxRibbonGroup_01e260043fb840debfee35238de6fd98"
        Me.AdxRibbonGroup4.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonGroup4.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonSplitButton29
        '
        Me.AdxRibbonSplitButton29.Caption = "Charts"
        Me.AdxRibbonSplitButton29.Controls.Add(Me.AdxRibbonMenu29)
        Me.AdxRibbonSplitButton29.Id = "adxRibbonSplitButton_b1ed713840b44c85ba93df0f42de374f"
        Me.AdxRibbonSplitButton29.ImageMso = "ChartTrendline"
        Me.AdxRibbonSplitButton29.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonSplitButton29.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonSplitButton29.Size = AddinExpress.MSO.ADXRibbonXControlSize.adxRibbonXControlSizeLarge
        '
        'AdxRibbonMenu29
        '
        Me.AdxRibbonMenu29.Caption = "AdxRibbonMenu29"
        Me.AdxRibbonMenu29.Controls.Add(Me.AdxRibbonSplitButton18)
        Me.AdxRibbonMenu29.Controls.Add(Me.AdxRibbonSplitButton19)
        Me.AdxRibbonMenu29.Controls.Add(Me.Candlestick)
        Me.AdxRibbonMenu29.Id = "adxRibbonMenu_26d6040b8789450a874d5bba0281f3de"
        Me.AdxRibbonMenu29.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonMenu29.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonMenu29.Size = AddinExpress.MSO.ADXRibbonXControlSize.adxRibbonXControlSizeLarge
        '
        'AdxRibbonSplitButton18
        '
        Me.AdxRibbonSplitButton18.Caption = "Quick Charts"
        Me.AdxRibbonSplitButton18.Controls.Add(Me.AdxRibbonMenu17)
        Me.AdxRibbonSplitButton18.Id = "adxRibbonSplitButton_82bdde339fac49c6b447fb85ba2368ea"
        Me.AdxRibbonSplitButton18.ImageMso = "ChartTrendline"
        Me.AdxRibbonSplitButton18.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonSplitButton18.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonMenu17
        '
        Me.AdxRibbonMenu17.Caption = "AdxRibbonMenu17"
        Me.AdxRibbonMenu17.Controls.Add(Me.AdxRibbonButton92)
        Me.AdxRibbonMenu17.Controls.Add(Me.AdxRibbonButton96)
        Me.AdxRibbonMenu17.Controls.Add(Me.AdxRibbonButton153)
        Me.AdxRibbonMenu17.Controls.Add(Me.AdxRibbonButton155)
        Me.AdxRibbonMenu17.Controls.Add(Me.AdxRibbonButton160)
        Me.AdxRibbonMenu17.Controls.Add(Me.AdxRibbonButton162)
        Me.AdxRibbonMenu17.Controls.Add(Me.AdxRibbonButton163)
        Me.AdxRibbonMenu17.Controls.Add(Me.AdxRibbonButton169)
        Me.AdxRibbonMenu17.Id = "adxRibbonMenu_9bc89f248b98495cbf3d78bc173dcce2"
        Me.AdxRibbonMenu17.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonMenu17.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton92
        '
        Me.AdxRibbonButton92.Caption = "Minute Chart - 1 Day"
        Me.AdxRibbonButton92.Id = "adxRibbonButton_4150740805594f40862a500c08ecab0d"
        Me.AdxRibbonButton92.ImageMso = "ChartTrendline"
        Me.AdxRibbonButton92.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton92.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton92.Visible = False
        '
        'AdxRibbonButton96
        '
        Me.AdxRibbonButton96.Caption = "Day Chart - 1 Year"
        Me.AdxRibbonButton96.Id = "adxRibbonButton_81b6a9df739740c1af16710e87717b06"
        Me.AdxRibbonButton96.ImageMso = "ChartTrendline"
        Me.AdxRibbonButton96.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton96.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton153
        '
        Me.AdxRibbonButton153.Caption = "Day Chart - 3 Years"
        Me.AdxRibbonButton153.Id = "adxRibbonButton_291e3f84d09a4b119c547ff7d7ebbe70"
        Me.AdxRibbonButton153.ImageMso = "ChartTrendline"
        Me.AdxRibbonButton153.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton153.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton155
        '
        Me.AdxRibbonButton155.Caption = "Day Chart - 5 Years"
        Me.AdxRibbonButton155.Id = "adxRibbonButton_eac80d82e05f4ad09c4f71b221e5e8d5"
        Me.AdxRibbonButton155.ImageMso = "ChartTrendline"
        Me.AdxRibbonButton155.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton155.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton160
        '
        Me.AdxRibbonButton160.Caption = "Day Chart - 10 Years"
        Me.AdxRibbonButton160.Id = "adxRibbonButton_da75440346f84a4d9794f68998eae89a"
        Me.AdxRibbonButton160.ImageMso = "ChartTrendline"
        Me.AdxRibbonButton160.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton160.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton162
        '
        Me.AdxRibbonButton162.Caption = "Quick Price Compare Chart"
        Me.AdxRibbonButton162.Id = "adxRibbonButton_d0284cfb394d445485368f4406e04eb5"
        Me.AdxRibbonButton162.ImageMso = "ChartTrendline"
        Me.AdxRibbonButton162.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton162.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton162.Visible = False
        '
        'AdxRibbonButton163
        '
        Me.AdxRibbonButton163.Caption = "Quick Candlesticks"
        Me.AdxRibbonButton163.Id = "adxRibbonButton_61313d72e4dd41f59c9246d351e311ce"
        Me.AdxRibbonButton163.ImageMso = "ChartTrendline"
        Me.AdxRibbonButton163.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton163.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton163.Visible = False
        '
        'AdxRibbonButton169
        '
        Me.AdxRibbonButton169.Caption = "Daily Return Range Chart"
        Me.AdxRibbonButton169.Id = "adxRibbonButton_0b88bd0bfb714338b9ed9a21970e3858"
        Me.AdxRibbonButton169.ImageMso = "ChartTrendline"
        Me.AdxRibbonButton169.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton169.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton169.Visible = False
        '
        'AdxRibbonSplitButton19
        '
        Me.AdxRibbonSplitButton19.Caption = "Custom Charts"
        Me.AdxRibbonSplitButton19.Controls.Add(Me.AdxRibbonMenu18)
        Me.AdxRibbonSplitButton19.Id = "adxRibbonSplitButton_188f2573829d415980272d4db95308d0"
        Me.AdxRibbonSplitButton19.ImageMso = "ChartTrendline"
        Me.AdxRibbonSplitButton19.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonSplitButton19.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonMenu18
        '
        Me.AdxRibbonMenu18.Caption = "AdxRibbonMenu18"
        Me.AdxRibbonMenu18.Controls.Add(Me.LinePlot)
        Me.AdxRibbonMenu18.Controls.Add(Me.BarPlot)
        Me.AdxRibbonMenu18.Id = "adxRibbonMenu_d9ec443193c342eb8f89ab40da89bd04"
        Me.AdxRibbonMenu18.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonMenu18.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'LinePlot
        '
        Me.LinePlot.Caption = "Line Plot"
        Me.LinePlot.Id = "adxRibbonButton_a78e888340a14dea90511ef0bdc6866c"
        Me.LinePlot.ImageMso = "ChartTrendline"
        Me.LinePlot.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.LinePlot.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'BarPlot
        '
        Me.BarPlot.Caption = "Bar Plot"
        Me.BarPlot.Id = "adxRibbonButton_fc4b6736bb0a40e9bce33e0e42196dbe"
        Me.BarPlot.ImageMso = "SlideMasterChartPlaceholderInsert"
        Me.BarPlot.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.BarPlot.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'Candlestick
        '
        Me.Candlestick.Caption = "CandleStick"
        Me.Candlestick.Description = "Candlestick Chart"
        Me.Candlestick.Id = "adxRibbonButton_bbe584e7b514465aaaf03518f57520d5"
        Me.Candlestick.ImageMso = "ChartErrorBars"
        Me.Candlestick.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.Candlestick.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'grp_portfolio_dashboard
        '
        Me.grp_portfolio_dashboard.Caption = "Portfolio"
        Me.grp_portfolio_dashboard.Controls.Add(Me.AdxRibbonButton1)
        Me.grp_portfolio_dashboard.Controls.Add(Me.AdxRibbonSplitButton15)
        Me.grp_portfolio_dashboard.Controls.Add(Me.AdxRibbonSplitButton16)
        Me.grp_portfolio_dashboard.Id = "adxRibbonGroup_09620957c1d2415ea8e52366316f7dac"
        Me.grp_portfolio_dashboard.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.grp_portfolio_dashboard.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.grp_portfolio_dashboard.Visible = False
        '
        'AdxRibbonButton1
        '
        Me.AdxRibbonButton1.Caption = "Dashboard"
        Me.AdxRibbonButton1.Id = "adxRibbonButton_42344b54c5144faa99c26f2466b8390d"
        Me.AdxRibbonButton1.ImageMso = "SlideShowSetUpDialog"
        Me.AdxRibbonButton1.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton1.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonSplitButton15
        '
        Me.AdxRibbonSplitButton15.Caption = "Portfolio"
        Me.AdxRibbonSplitButton15.Controls.Add(Me.AdxRibbonMenu31)
        Me.AdxRibbonSplitButton15.Id = "adxRibbonSplitButton_6af5f9bdf8c441169e5631cefe15011b"
        Me.AdxRibbonSplitButton15.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonSplitButton15.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonMenu31
        '
        Me.AdxRibbonMenu31.Caption = "AdxRibbonMenu31"
        Me.AdxRibbonMenu31.Controls.Add(Me.AdxRibbonButton8)
        Me.AdxRibbonMenu31.Controls.Add(Me.AdxRibbonButton12)
        Me.AdxRibbonMenu31.Controls.Add(Me.AdxRibbonButton17)
        Me.AdxRibbonMenu31.Controls.Add(Me.AdxRibbonButton166)
        Me.AdxRibbonMenu31.Id = "adxRibbonMenu_b55a8190c23442a986fc3a716864fb2c"
        Me.AdxRibbonMenu31.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonMenu31.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton8
        '
        Me.AdxRibbonButton8.Caption = "Add"
        Me.AdxRibbonButton8.Id = "adxRibbonButton_a63e49830a47443aa0bb97d5952b08fc"
        Me.AdxRibbonButton8.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton8.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton12
        '
        Me.AdxRibbonButton12.Caption = "List"
        Me.AdxRibbonButton12.Id = "adxRibbonButton_b1ee5892df5d47c083a7ce7cacde91e2"
        Me.AdxRibbonButton12.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton12.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton17
        '
        Me.AdxRibbonButton17.Caption = "Delete"
        Me.AdxRibbonButton17.Id = "adxRibbonButton_abeb3515f0a94318a86dbe4d38416d7b"
        Me.AdxRibbonButton17.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton17.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton166
        '
        Me.AdxRibbonButton166.Caption = "Rename"
        Me.AdxRibbonButton166.Id = "adxRibbonButton_45e10dbe7a1e4873b5208c1a517410d7"
        Me.AdxRibbonButton166.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton166.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonSplitButton16
        '
        Me.AdxRibbonSplitButton16.Caption = "Transactions"
        Me.AdxRibbonSplitButton16.Controls.Add(Me.AdxRibbonMenu32)
        Me.AdxRibbonSplitButton16.Id = "adxRibbonSplitButton_16195c943d084524baee6347c77fd675"
        Me.AdxRibbonSplitButton16.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonSplitButton16.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonMenu32
        '
        Me.AdxRibbonMenu32.Caption = "AdxRibbonMenu32"
        Me.AdxRibbonMenu32.Controls.Add(Me.AdxRibbonButton167)
        Me.AdxRibbonMenu32.Controls.Add(Me.AdxRibbonButton168)
        Me.AdxRibbonMenu32.Controls.Add(Me.AdxRibbonButton182)
        Me.AdxRibbonMenu32.Controls.Add(Me.AdxRibbonButton183)
        Me.AdxRibbonMenu32.Controls.Add(Me.AdxRibbonButton184)
        Me.AdxRibbonMenu32.Id = "adxRibbonMenu_1adfcb92ee924ab58de8cd2de1d01c8a"
        Me.AdxRibbonMenu32.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonMenu32.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton167
        '
        Me.AdxRibbonButton167.Caption = "Add"
        Me.AdxRibbonButton167.Id = "adxRibbonButton_81f9f16ead2040c6a791d527b55fcef9"
        Me.AdxRibbonButton167.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton167.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton168
        '
        Me.AdxRibbonButton168.Caption = "Add Multiple - Template"
        Me.AdxRibbonButton168.Id = "adxRibbonButton_dcc6b91fc48743c084af38cfb61af6ef"
        Me.AdxRibbonButton168.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton168.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton182
        '
        Me.AdxRibbonButton182.Caption = "Add Multiple"
        Me.AdxRibbonButton182.Id = "adxRibbonButton_e39b8506e4874e1d9427da8d7cfbace2"
        Me.AdxRibbonButton182.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton182.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton183
        '
        Me.AdxRibbonButton183.Caption = "List Transactions"
        Me.AdxRibbonButton183.Id = "adxRibbonButton_df5f4422c46a4f148bd4c6f43dd768eb"
        Me.AdxRibbonButton183.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton183.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton184
        '
        Me.AdxRibbonButton184.Caption = "Delete Transactions"
        Me.AdxRibbonButton184.Id = "adxRibbonButton_8680e18bdc5c4d89a36348c948822cd8"
        Me.AdxRibbonButton184.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton184.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonGroup9
        '
        Me.AdxRibbonGroup9.Controls.Add(Me.AdxRibbonSplitButton14)
        Me.AdxRibbonGroup9.Id = "adxRibbonGroup_7e7f175f2a814a22b85a76e231a597da"
        Me.AdxRibbonGroup9.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonGroup9.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonSplitButton14
        '
        Me.AdxRibbonSplitButton14.Caption = "Utilities"
        Me.AdxRibbonSplitButton14.Controls.Add(Me.AdxRibbonMenu14)
        Me.AdxRibbonSplitButton14.Id = "adxRibbonSplitButton_055972a903e7461ab7ba954c67f0563c"
        Me.AdxRibbonSplitButton14.ImageMso = "SlideMasterVerticalTextPlaceholderInsert"
        Me.AdxRibbonSplitButton14.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonSplitButton14.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonSplitButton14.Size = AddinExpress.MSO.ADXRibbonXControlSize.adxRibbonXControlSizeLarge
        '
        'AdxRibbonMenu14
        '
        Me.AdxRibbonMenu14.Caption = "Utilities"
        Me.AdxRibbonMenu14.Controls.Add(Me.AdxRibbonButtonSnapshot)
        Me.AdxRibbonMenu14.Controls.Add(Me.AdxRibbonButtonReportBuilder)
        Me.AdxRibbonMenu14.Controls.Add(Me.adxRibbonButtonModelBuilder)
        Me.AdxRibbonMenu14.Controls.Add(Me.AdxRibbonBtnUsefulList)
        Me.AdxRibbonMenu14.Controls.Add(Me.bt_earnings_by_date)
        Me.AdxRibbonMenu14.Controls.Add(Me.bt_symbol_lookup)
        Me.AdxRibbonMenu14.Controls.Add(Me.bt_dividend_history)
        Me.AdxRibbonMenu14.Controls.Add(Me.AdxRibbonButtonSplitHistory)
        Me.AdxRibbonMenu14.Controls.Add(Me.AdxRibbonSplitButton28)
        Me.AdxRibbonMenu14.Controls.Add(Me.AdxRibbonButtonOptionScreener)
        Me.AdxRibbonMenu14.Controls.Add(Me.AdxRibbonSplitButtonOptionSymbolConvert)
        Me.AdxRibbonMenu14.Controls.Add(Me.bt_news_and_alerts)
        Me.AdxRibbonMenu14.Controls.Add(Me.AdxRibbonButton185)
        Me.AdxRibbonMenu14.Controls.Add(Me.AdxRibbonSplitButton21)
        Me.AdxRibbonMenu14.Controls.Add(Me.AdxRibbonButtonResearchAnalysis)
        Me.AdxRibbonMenu14.Controls.Add(Me.SymbolLinking)
        Me.AdxRibbonMenu14.Controls.Add(Me.AdxRibbonButton243)
        Me.AdxRibbonMenu14.Id = "adxRibbonMenu_cdaf6bef2d694bb386f8c27ba2eec51b"
        Me.AdxRibbonMenu14.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonMenu14.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonReportBuilder
        '
        Me.AdxRibbonButtonReportBuilder.Caption = "Portfolio Report Builder"
        Me.AdxRibbonButtonReportBuilder.Id = "adxRibbonButton_12fd2de8b94f4ca688a7da1d62410645"
        Me.AdxRibbonButtonReportBuilder.ImageMso = "CreateReportInDesignView"
        Me.AdxRibbonButtonReportBuilder.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonReportBuilder.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButtonReportBuilder.Size = AddinExpress.MSO.ADXRibbonXControlSize.adxRibbonXControlSizeLarge
        '
        'adxRibbonButtonModelBuilder
        '
        Me.adxRibbonButtonModelBuilder.Caption = "Spreadsheet Builder"
        Me.adxRibbonButtonModelBuilder.Id = "adxRibbonButton_d166246e3a334aab87772b270db84aa3"
        Me.adxRibbonButtonModelBuilder.ImageMso = "QueryBuilder"
        Me.adxRibbonButtonModelBuilder.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.adxRibbonButtonModelBuilder.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.adxRibbonButtonModelBuilder.Size = AddinExpress.MSO.ADXRibbonXControlSize.adxRibbonXControlSizeLarge
        '
        'AdxRibbonBtnUsefulList
        '
        Me.AdxRibbonBtnUsefulList.Caption = "Useful Lists"
        Me.AdxRibbonBtnUsefulList.Id = "adxRibbonButton_ac8df594885f46b49e457fade618646b"
        Me.AdxRibbonBtnUsefulList.ImageMso = "TextFromFileInsert"
        Me.AdxRibbonBtnUsefulList.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonBtnUsefulList.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'bt_earnings_by_date
        '
        Me.bt_earnings_by_date.Caption = "Earnings By Date"
        Me.bt_earnings_by_date.Id = "adxRibbonButton_42eb1459809d4fbea0cdf82263a20c98"
        Me.bt_earnings_by_date.ImageMso = "DollarSign"
        Me.bt_earnings_by_date.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.bt_earnings_by_date.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'bt_symbol_lookup
        '
        Me.bt_symbol_lookup.Caption = "Symbol Lookup"
        Me.bt_symbol_lookup.Id = "adxRibbonButton_560b91e2f239462e9dcec09f166b644b"
        Me.bt_symbol_lookup.ImageMso = "FindDialog"
        Me.bt_symbol_lookup.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.bt_symbol_lookup.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'bt_dividend_history
        '
        Me.bt_dividend_history.Caption = "Dividend History"
        Me.bt_dividend_history.Id = "adxRibbonButton_a64264db4d3c4ba9907cf21a567f65d9"
        Me.bt_dividend_history.ImageMso = "CopyToPersonalCalendar"
        Me.bt_dividend_history.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.bt_dividend_history.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonSplitHistory
        '
        Me.AdxRibbonButtonSplitHistory.Caption = "Split History"
        Me.AdxRibbonButtonSplitHistory.Id = "adxRibbonButton_275bf9e5bf0a4740a4f13bb7f14670c6"
        Me.AdxRibbonButtonSplitHistory.ImageMso = "CopyToPersonalCalendar"
        Me.AdxRibbonButtonSplitHistory.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonSplitHistory.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonSplitButton28
        '
        Me.AdxRibbonSplitButton28.Caption = "Get Option Chains"
        Me.AdxRibbonSplitButton28.Controls.Add(Me.AdxRibbonMenu15)
        Me.AdxRibbonSplitButton28.Id = "adxRibbonSplitButton_dcb7c3e2144241a3b0ef17f77f40f8c8"
        Me.AdxRibbonSplitButton28.ImageMso = "AdpDiagramHideTable"
        Me.AdxRibbonSplitButton28.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonSplitButton28.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonMenu15
        '
        Me.AdxRibbonMenu15.Caption = "AdxRibbonMenu15"
        Me.AdxRibbonMenu15.Controls.Add(Me.AdxRibbonButton11)
        Me.AdxRibbonMenu15.Controls.Add(Me.AdxRibbonButton177)
        Me.AdxRibbonMenu15.Controls.Add(Me.AdxRibbonButton178)
        Me.AdxRibbonMenu15.Controls.Add(Me.AdxRibbonButton179)
        Me.AdxRibbonMenu15.Controls.Add(Me.AdxRibbonButton180)
        Me.AdxRibbonMenu15.Controls.Add(Me.AdxRibbonButton181)
        Me.AdxRibbonMenu15.Controls.Add(Me.AdxRibbonButton188)
        Me.AdxRibbonMenu15.Controls.Add(Me.AdxRibbonButton189)
        Me.AdxRibbonMenu15.Controls.Add(Me.AdxRibbonButton190)
        Me.AdxRibbonMenu15.Controls.Add(Me.AdxRibbonButton191)
        Me.AdxRibbonMenu15.Id = "adxRibbonMenu_f2d64362127a4969bba880a2648a19e6"
        Me.AdxRibbonMenu15.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonMenu15.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton11
        '
        Me.AdxRibbonButton11.Caption = "Option Chain All"
        Me.AdxRibbonButton11.Id = "adxRibbonButton_db1b540f1f2047f1a111320f037eed82"
        Me.AdxRibbonButton11.ImageMso = "AdpDiagramHideTable"
        Me.AdxRibbonButton11.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton11.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton177
        '
        Me.AdxRibbonButton177.Caption = "Option Chain At The Money"
        Me.AdxRibbonButton177.Id = "adxRibbonButton_9999abdd3e3446868b28e714c6cbcc99"
        Me.AdxRibbonButton177.ImageMso = "AdpDiagramHideTable"
        Me.AdxRibbonButton177.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton177.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton178
        '
        Me.AdxRibbonButton178.Caption = "Option Chain In The Money"
        Me.AdxRibbonButton178.Id = "adxRibbonButton_d1085c5b71b94a4da4ce65aeacb7b3bc"
        Me.AdxRibbonButton178.ImageMso = "AdpDiagramHideTable"
        Me.AdxRibbonButton178.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton178.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton179
        '
        Me.AdxRibbonButton179.Caption = "Option Chain Out Of The Money"
        Me.AdxRibbonButton179.Id = "adxRibbonButton_3604b3a24b664d6ba85f685620717ef8"
        Me.AdxRibbonButton179.ImageMso = "AdpDiagramHideTable"
        Me.AdxRibbonButton179.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton179.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton180
        '
        Me.AdxRibbonButton180.Caption = "Option Chain Monthlies"
        Me.AdxRibbonButton180.Id = "adxRibbonButton_c5e24577c97a4c38a5021e70f4bbb2e7"
        Me.AdxRibbonButton180.ImageMso = "AdpDiagramHideTable"
        Me.AdxRibbonButton180.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton180.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton181
        '
        Me.AdxRibbonButton181.Caption = "Option Chain Weeklies"
        Me.AdxRibbonButton181.Id = "adxRibbonButton_9a41e70953fe4b5081c765d96c11e684"
        Me.AdxRibbonButton181.ImageMso = "AdpDiagramHideTable"
        Me.AdxRibbonButton181.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton181.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton188
        '
        Me.AdxRibbonButton188.Caption = "Option Chain Quarterlies"
        Me.AdxRibbonButton188.Id = "adxRibbonButton_c06be86623864800bd770efdada65183"
        Me.AdxRibbonButton188.ImageMso = "AdpDiagramHideTable"
        Me.AdxRibbonButton188.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton188.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton189
        '
        Me.AdxRibbonButton189.Caption = "Option Chain Near Term"
        Me.AdxRibbonButton189.Id = "adxRibbonButton_007cbe1473764d789096f3424b282be1"
        Me.AdxRibbonButton189.ImageMso = "AdpDiagramHideTable"
        Me.AdxRibbonButton189.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton189.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton190
        '
        Me.AdxRibbonButton190.Caption = "Option Chain Active"
        Me.AdxRibbonButton190.Id = "adxRibbonButton_9dce71d2139847c4995c43bb62069d8e"
        Me.AdxRibbonButton190.ImageMso = "AdpDiagramHideTable"
        Me.AdxRibbonButton190.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton190.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton191
        '
        Me.AdxRibbonButton191.Caption = "Option Chain Structured"
        Me.AdxRibbonButton191.Id = "adxRibbonButton_b60497edb03c40bb8fbd6d9e5258f33c"
        Me.AdxRibbonButton191.ImageMso = "AdpDiagramHideTable"
        Me.AdxRibbonButton191.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton191.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonOptionScreener
        '
        Me.AdxRibbonButtonOptionScreener.Caption = "Option Screener"
        Me.AdxRibbonButtonOptionScreener.Id = "adxRibbonButton_0354aba27b9748bc8d1c7fb131f1e696"
        Me.AdxRibbonButtonOptionScreener.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonOptionScreener.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButtonOptionScreener.Visible = False
        '
        'AdxRibbonSplitButtonOptionSymbolConvert
        '
        Me.AdxRibbonSplitButtonOptionSymbolConvert.Caption = "Convert Option Symbol"
        Me.AdxRibbonSplitButtonOptionSymbolConvert.Controls.Add(Me.AdxRibbonMenu9)
        Me.AdxRibbonSplitButtonOptionSymbolConvert.Id = "adxRibbonSplitButton_820229eef3e54330a2a010d53ce7fba8"
        Me.AdxRibbonSplitButtonOptionSymbolConvert.ImageMso = "ReplaceDialog"
        Me.AdxRibbonSplitButtonOptionSymbolConvert.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonSplitButtonOptionSymbolConvert.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonMenu9
        '
        Me.AdxRibbonMenu9.Caption = "AdxRibbonMenu9"
        Me.AdxRibbonMenu9.Controls.Add(Me.AdxRibbonButtonToQMOption)
        Me.AdxRibbonMenu9.Controls.Add(Me.AdxRibbonButtonToYFOption)
        Me.AdxRibbonMenu9.Controls.Add(Me.AdxRibbonButtonToCSOption)
        Me.AdxRibbonMenu9.Controls.Add(Me.AdxRibbonButtonToTSOption)
        Me.AdxRibbonMenu9.Controls.Add(Me.AdxRibbonButtonToESOption)
        Me.AdxRibbonMenu9.Controls.Add(Me.AdxRibbonButtonToTDAOption)
        Me.AdxRibbonMenu9.Controls.Add(Me.AdxRibbonButtonToETOption)
        Me.AdxRibbonMenu9.Controls.Add(Me.AdxRibbonButtonToMSOption)
        Me.AdxRibbonMenu9.Controls.Add(Me.AdxRibbonButtonToIBOption)
        Me.AdxRibbonMenu9.Controls.Add(Me.AdxRibbonButtonToToSOption)
        Me.AdxRibbonMenu9.Controls.Add(Me.AdxRibbonButtonToBCOption)
        Me.AdxRibbonMenu9.Controls.Add(Me.AdxRibbonButtonToONOption)
        Me.AdxRibbonMenu9.Controls.Add(Me.AdxRibbonButton193)
        Me.AdxRibbonMenu9.Id = "adxRibbonMenu_00ee800830944f46ba5a4b1dc06d4501"
        Me.AdxRibbonMenu9.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonMenu9.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonToQMOption
        '
        Me.AdxRibbonButtonToQMOption.Caption = "To QuoteMedia format"
        Me.AdxRibbonButtonToQMOption.Id = "adxRibbonButton_4f5afe9cf7ec485c9a7be0e076b861fa"
        Me.AdxRibbonButtonToQMOption.ImageMso = "ReplaceDialog"
        Me.AdxRibbonButtonToQMOption.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonToQMOption.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonToYFOption
        '
        Me.AdxRibbonButtonToYFOption.Caption = "To YahooFinance format"
        Me.AdxRibbonButtonToYFOption.Id = "adxRibbonButton_9e0880d4f4594068be9fa5b94fc95a93"
        Me.AdxRibbonButtonToYFOption.ImageMso = "ReplaceDialog"
        Me.AdxRibbonButtonToYFOption.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonToYFOption.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonToCSOption
        '
        Me.AdxRibbonButtonToCSOption.Caption = "To CharlesShwab format"
        Me.AdxRibbonButtonToCSOption.Id = "adxRibbonButton_2b3b460a5ce249a39827f26b10bdfc27"
        Me.AdxRibbonButtonToCSOption.ImageMso = "ReplaceDialog"
        Me.AdxRibbonButtonToCSOption.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonToCSOption.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonToTSOption
        '
        Me.AdxRibbonButtonToTSOption.Caption = "To TradeStation format"
        Me.AdxRibbonButtonToTSOption.Id = "adxRibbonButton_7e40e3108d8f4c3ca1a78818721eb334"
        Me.AdxRibbonButtonToTSOption.ImageMso = "ReplaceDialog"
        Me.AdxRibbonButtonToTSOption.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonToTSOption.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonToESOption
        '
        Me.AdxRibbonButtonToESOption.Caption = "To ESignal format"
        Me.AdxRibbonButtonToESOption.Id = "adxRibbonButton_a76015a89e094c019675b270a622267c"
        Me.AdxRibbonButtonToESOption.ImageMso = "ReplaceDialog"
        Me.AdxRibbonButtonToESOption.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonToESOption.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonToTDAOption
        '
        Me.AdxRibbonButtonToTDAOption.Caption = "To TDAmeritrade format"
        Me.AdxRibbonButtonToTDAOption.Id = "adxRibbonButton_f07198ae639c4d958ca68ca413b768c2"
        Me.AdxRibbonButtonToTDAOption.ImageMso = "ReplaceDialog"
        Me.AdxRibbonButtonToTDAOption.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonToTDAOption.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonToETOption
        '
        Me.AdxRibbonButtonToETOption.Caption = "To ETrade format"
        Me.AdxRibbonButtonToETOption.Id = "adxRibbonButton_d985702811734f3da2c04c521791e0d4"
        Me.AdxRibbonButtonToETOption.ImageMso = "ReplaceDialog"
        Me.AdxRibbonButtonToETOption.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonToETOption.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonToMSOption
        '
        Me.AdxRibbonButtonToMSOption.Caption = "To Metastock format"
        Me.AdxRibbonButtonToMSOption.Id = "adxRibbonButton_f39b95c509394a1180fc63687f22e463"
        Me.AdxRibbonButtonToMSOption.ImageMso = "ReplaceDialog"
        Me.AdxRibbonButtonToMSOption.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonToMSOption.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonToIBOption
        '
        Me.AdxRibbonButtonToIBOption.Caption = "To InteractiveBrokers format"
        Me.AdxRibbonButtonToIBOption.Id = "adxRibbonButton_4e38c8332ae34d1d8fb5eb08f58d04db"
        Me.AdxRibbonButtonToIBOption.ImageMso = "ReplaceDialog"
        Me.AdxRibbonButtonToIBOption.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonToIBOption.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonToToSOption
        '
        Me.AdxRibbonButtonToToSOption.Caption = "To ThinkOrSwim format"
        Me.AdxRibbonButtonToToSOption.Id = "adxRibbonButton_223c5c0135b64924952b5fcd04295319"
        Me.AdxRibbonButtonToToSOption.ImageMso = "ReplaceDialog"
        Me.AdxRibbonButtonToToSOption.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonToToSOption.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonToBCOption
        '
        Me.AdxRibbonButtonToBCOption.Caption = "To BarChart format"
        Me.AdxRibbonButtonToBCOption.Id = "adxRibbonButton_479559daed98495b885b53ca93ca9a90"
        Me.AdxRibbonButtonToBCOption.ImageMso = "ReplaceDialog"
        Me.AdxRibbonButtonToBCOption.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonToBCOption.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonToONOption
        '
        Me.AdxRibbonButtonToONOption.Caption = "To Orion format"
        Me.AdxRibbonButtonToONOption.Id = "adxRibbonButton_c9e7e46faf1d44efad336df417b89c4f"
        Me.AdxRibbonButtonToONOption.ImageMso = "ReplaceDialog"
        Me.AdxRibbonButtonToONOption.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonToONOption.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton193
        '
        Me.AdxRibbonButton193.Caption = "To Tradier Format"
        Me.AdxRibbonButton193.Id = "adxRibbonButton_ea451cd5eded467b9de16b0c66f252b5"
        Me.AdxRibbonButton193.ImageMso = "ReplaceDialog"
        Me.AdxRibbonButton193.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton193.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'bt_news_and_alerts
        '
        Me.bt_news_and_alerts.Caption = "Benzinga News"
        Me.bt_news_and_alerts.Id = "adxRibbonButton_ea60506a3bb94b7d8d88669f52439d7e"
        Me.bt_news_and_alerts.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.bt_news_and_alerts.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.bt_news_and_alerts.Visible = False
        '
        'AdxRibbonButton185
        '
        Me.AdxRibbonButton185.Caption = "NorriRia Update Table"
        Me.AdxRibbonButton185.Id = "adxRibbonButton_83eb3e0302a44fe39b9aca2a231b0780"
        Me.AdxRibbonButton185.ImageMso = "PivotTableEnableSelection"
        Me.AdxRibbonButton185.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton185.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonSplitButton21
        '
        Me.AdxRibbonSplitButton21.Caption = "Social Media"
        Me.AdxRibbonSplitButton21.Controls.Add(Me.AdxRibbonMenu33)
        Me.AdxRibbonSplitButton21.Id = "adxRibbonSplitButton_29387d09ea574f7796c65043fe981d2f"
        Me.AdxRibbonSplitButton21.ImageMso = "InterconnectOpen"
        Me.AdxRibbonSplitButton21.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonSplitButton21.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonMenu33
        '
        Me.AdxRibbonMenu33.Caption = "AdxRibbonMenu33"
        Me.AdxRibbonMenu33.Controls.Add(Me.AdxRibbonButton186)
        Me.AdxRibbonMenu33.Controls.Add(Me.AdxRibbonButton187)
        Me.AdxRibbonMenu33.Controls.Add(Me.AdxRibbonButtonFacebook)
        Me.AdxRibbonMenu33.Controls.Add(Me.AdxRibbonButtonLinkedIn)
        Me.AdxRibbonMenu33.Controls.Add(Me.AdxRibbonButtonReddit)
        Me.AdxRibbonMenu33.Controls.Add(Me.AdxRibbonButton246SeekingAlpha)
        Me.AdxRibbonMenu33.Controls.Add(Me.AdxRibbonButtonTwitter)
        Me.AdxRibbonMenu33.Controls.Add(Me.AdxRibbonButtonYouTube)
        Me.AdxRibbonMenu33.Id = "adxRibbonMenu_b2d19cbb50a9467e9669e28ab875c86e"
        Me.AdxRibbonMenu33.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonMenu33.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton186
        '
        Me.AdxRibbonButton186.Caption = "Send Tweet"
        Me.AdxRibbonButton186.Id = "adxRibbonButton_e8c50f69f34c4013b4a13e01c73ab434"
        Me.AdxRibbonButton186.ImageMso = "RssShareThisFeed"
        Me.AdxRibbonButton186.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton186.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton187
        '
        Me.AdxRibbonButton187.Caption = "Send StockTwit"
        Me.AdxRibbonButton187.Id = "adxRibbonButton_2def7d4a39c04d3fa6e6efe77a521aa2"
        Me.AdxRibbonButton187.ImageMso = "RssShareThisFeed"
        Me.AdxRibbonButton187.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton187.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton187.Visible = False
        '
        'AdxRibbonButtonFacebook
        '
        Me.AdxRibbonButtonFacebook.Caption = "Facebook"
        Me.AdxRibbonButtonFacebook.Id = "adxRibbonButton_9a49203dc4fc4e268aefeb69fe77a52e"
        Me.AdxRibbonButtonFacebook.ImageMso = "RssShareThisFeed"
        Me.AdxRibbonButtonFacebook.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonFacebook.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonLinkedIn
        '
        Me.AdxRibbonButtonLinkedIn.Caption = "LinkedIn"
        Me.AdxRibbonButtonLinkedIn.Id = "adxRibbonButton_1a25092e8fa64c4c8154cc59c6c8b86e"
        Me.AdxRibbonButtonLinkedIn.ImageMso = "RssShareThisFeed"
        Me.AdxRibbonButtonLinkedIn.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonLinkedIn.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonReddit
        '
        Me.AdxRibbonButtonReddit.Caption = "Reddit"
        Me.AdxRibbonButtonReddit.Id = "adxRibbonButton_9f81d69e25554dc4b8f77532534801e5"
        Me.AdxRibbonButtonReddit.ImageMso = "RssShareThisFeed"
        Me.AdxRibbonButtonReddit.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonReddit.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton246SeekingAlpha
        '
        Me.AdxRibbonButton246SeekingAlpha.Caption = "Seeking Alpha"
        Me.AdxRibbonButton246SeekingAlpha.Id = "adxRibbonButton_8fe6b6dedcdf404889ac2282ef3311bc"
        Me.AdxRibbonButton246SeekingAlpha.ImageMso = "RssShareThisFeed"
        Me.AdxRibbonButton246SeekingAlpha.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton246SeekingAlpha.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton246SeekingAlpha.Visible = False
        '
        'AdxRibbonButtonTwitter
        '
        Me.AdxRibbonButtonTwitter.Caption = "Twitter"
        Me.AdxRibbonButtonTwitter.Id = "adxRibbonButton_b28ff34817c3441a9c435c2a408b5448"
        Me.AdxRibbonButtonTwitter.ImageMso = "RssShareThisFeed"
        Me.AdxRibbonButtonTwitter.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonTwitter.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonYouTube
        '
        Me.AdxRibbonButtonYouTube.Caption = "YouTube"
        Me.AdxRibbonButtonYouTube.Id = "adxRibbonButton_c1f372b771d54b57819392edac3bff74"
        Me.AdxRibbonButtonYouTube.ImageMso = "RssShareThisFeed"
        Me.AdxRibbonButtonYouTube.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonYouTube.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonResearchAnalysis
        '
        Me.AdxRibbonButtonResearchAnalysis.Caption = "Research && Analysis"
        Me.AdxRibbonButtonResearchAnalysis.Id = "adxRibbonButton_910443039be7477facbdc59c5971b04a"
        Me.AdxRibbonButtonResearchAnalysis.ImageMso = "ResearchPane"
        Me.AdxRibbonButtonResearchAnalysis.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonResearchAnalysis.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButtonResearchAnalysis.Visible = False
        '
        'SymbolLinking
        '
        Me.SymbolLinking.Caption = "Symbol Linking"
        Me.SymbolLinking.Controls.Add(Me.AdxRibbonMenu27)
        Me.SymbolLinking.Id = "adxRibbonSplitButton_b834cda8bbcd42578d9d3a0d3deb08fe"
        Me.SymbolLinking.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SymbolLinking.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.SymbolLinking.Visible = False
        '
        'AdxRibbonMenu27
        '
        Me.AdxRibbonMenu27.Caption = "AdxRibbonMenu27"

    End Sub

End Class
