Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart3()
        Me.AdxRibbonMenu35.Controls.Add(Me.btnHistory1YearVol)
        Me.AdxRibbonMenu35.Id = "adxRibbonMenu_e5c6478f43eb4f86b5551ef5af6ec8e3"
        Me.AdxRibbonMenu35.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonMenu35.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonMenu35.Size = CType(1, AddinExpress.MSO.ADXRibbonXControlSize)
        '
        'btnHistoryOpenPrice
        '
        Me.btnHistoryOpenPrice.Caption = "Historical Open Price"
        Me.btnHistoryOpenPrice.Id = "adxRibbonButton_566af88f267a4b65941867c9c2f8b1a1"
        Me.btnHistoryOpenPrice.ImageMso = "GroupFunctionLibrary"
        Me.btnHistoryOpenPrice.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnHistoryOpenPrice.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnHistoryHighPrice
        '
        Me.btnHistoryHighPrice.Caption = "Historical High Price"
        Me.btnHistoryHighPrice.Id = "adxRibbonButton_7f3476ffe78845b49a958e3e3b8dc1c7"
        Me.btnHistoryHighPrice.ImageMso = "GroupFunctionLibrary"
        Me.btnHistoryHighPrice.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnHistoryHighPrice.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnHistoryLowPrice
        '
        Me.btnHistoryLowPrice.Caption = "Historical Low Price"
        Me.btnHistoryLowPrice.Id = "adxRibbonButton_31560ca8f0f84200a0a0d5aee52eb25c"
        Me.btnHistoryLowPrice.ImageMso = "GroupFunctionLibrary"
        Me.btnHistoryLowPrice.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnHistoryLowPrice.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnHistoryClosePrice
        '
        Me.btnHistoryClosePrice.Caption = "Historical Close Price"
        Me.btnHistoryClosePrice.Id = "adxRibbonButton_03a2bf1b34044a47aece1f7bda7f9290"
        Me.btnHistoryClosePrice.ImageMso = "GroupFunctionLibrary"
        Me.btnHistoryClosePrice.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnHistoryClosePrice.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnHistoryVolume
        '
        Me.btnHistoryVolume.Caption = "Historical Volume"
        Me.btnHistoryVolume.Id = "adxRibbonButton_051d7623b1df499c95ace9f5e2931071"
        Me.btnHistoryVolume.ImageMso = "GroupFunctionLibrary"
        Me.btnHistoryVolume.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnHistoryVolume.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnHistoryPastXDayHigh
        '
        Me.btnHistoryPastXDayHigh.Caption = "Past X Day High"
        Me.btnHistoryPastXDayHigh.Id = "adxRibbonButton_61b0c9f553c94171b61a2a62dfb4c6cd"
        Me.btnHistoryPastXDayHigh.ImageMso = "GroupFunctionLibrary"
        Me.btnHistoryPastXDayHigh.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnHistoryPastXDayHigh.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnHistoryPastXDayLow
        '
        Me.btnHistoryPastXDayLow.Caption = "Past X Day Low"
        Me.btnHistoryPastXDayLow.Id = "adxRibbonButton_ae7536c08c554c52927614ff536d1073"
        Me.btnHistoryPastXDayLow.ImageMso = "GroupFunctionLibrary"
        Me.btnHistoryPastXDayLow.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnHistoryPastXDayLow.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnHistoryPastXweekHigh
        '
        Me.btnHistoryPastXweekHigh.Caption = "Past X Week High"
        Me.btnHistoryPastXweekHigh.Id = "adxRibbonButton_dfcd67be9a224881adc99021f74b5dcd"
        Me.btnHistoryPastXweekHigh.ImageMso = "GroupFunctionLibrary"
        Me.btnHistoryPastXweekHigh.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnHistoryPastXweekHigh.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnHistoryPastXweeklow
        '
        Me.btnHistoryPastXweeklow.Caption = "Past X Week Low"
        Me.btnHistoryPastXweeklow.Id = "adxRibbonButton_73da92b483f64d359710b566fcbd424c"
        Me.btnHistoryPastXweeklow.ImageMso = "GroupFunctionLibrary"
        Me.btnHistoryPastXweeklow.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnHistoryPastXweeklow.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnHistoryVolumeAverage
        '
        Me.btnHistoryVolumeAverage.Caption = "Volume Average Between Dates"
        Me.btnHistoryVolumeAverage.Id = "adxRibbonButton_98a0b6e4d10c4d85a6d989510aa0271e"
        Me.btnHistoryVolumeAverage.ImageMso = "GroupFunctionLibrary"
        Me.btnHistoryVolumeAverage.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnHistoryVolumeAverage.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnHistory7DayVol
        '
        Me.btnHistory7DayVol.Caption = "7 Days Volume"
        Me.btnHistory7DayVol.Id = "adxRibbonButton_7f399608621c400587b004a4932c7dd0"
        Me.btnHistory7DayVol.ImageMso = "GroupFunctionLibrary"
        Me.btnHistory7DayVol.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnHistory7DayVol.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnHistory30DayVol
        '
        Me.btnHistory30DayVol.Caption = "30 Days Volume"
        Me.btnHistory30DayVol.Id = "adxRibbonButton_8c40d5bfa1f346d89f28a64daf65ee01"
        Me.btnHistory30DayVol.ImageMso = "GroupFunctionLibrary"
        Me.btnHistory30DayVol.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnHistory30DayVol.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnHistory1YearVol
        '
        Me.btnHistory1YearVol.Caption = "1 Year Volume"
        Me.btnHistory1YearVol.Id = "adxRibbonButton_1940bb2fc6b046f5b2891d1a877e2a94"
        Me.btnHistory1YearVol.ImageMso = "GroupFunctionLibrary"
        Me.btnHistory1YearVol.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnHistory1YearVol.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonSplitButton33
        '
        Me.AdxRibbonSplitButton33.Caption = "Indicators"
        Me.AdxRibbonSplitButton33.Controls.Add(Me.AdxRibbonMenu36)
        Me.AdxRibbonSplitButton33.Id = "adxRibbonSplitButton_5c502562b177477794b033ba0cdc2590"
        Me.AdxRibbonSplitButton33.ImageMso = "GroupInsertChartsExcel"
        Me.AdxRibbonSplitButton33.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonSplitButton33.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonSplitButton33.Size = CType(1, AddinExpress.MSO.ADXRibbonXControlSize)
        '
        'AdxRibbonMenu36
        '
        Me.AdxRibbonMenu36.Caption = "AdxRibbonMenu36"
        Me.AdxRibbonMenu36.Controls.Add(Me.btnIndicatorRSI)
        Me.AdxRibbonMenu36.Controls.Add(Me.btnIndicatorSMA)
        Me.AdxRibbonMenu36.Controls.Add(Me.btnIndicatorEMA)
        Me.AdxRibbonMenu36.Controls.Add(Me.btnIndicatorMACD)
        Me.AdxRibbonMenu36.Controls.Add(Me.btnIndicatorMACSignal)
        Me.AdxRibbonMenu36.Controls.Add(Me.btnIndicatorMoneyFlowIndex)
        Me.AdxRibbonMenu36.Controls.Add(Me.btnIndicatorATR)
        Me.AdxRibbonMenu36.Controls.Add(Me.btnIndicatorMomentum)
        Me.AdxRibbonMenu36.Controls.Add(Me.btnIndicatorADX)
        Me.AdxRibbonMenu36.Controls.Add(Me.btnIndicatorPluseDirectional)
        Me.AdxRibbonMenu36.Controls.Add(Me.btnIndicatorMinusDirectional)
        Me.AdxRibbonMenu36.Controls.Add(Me.btnIndicatorSFast)
        Me.AdxRibbonMenu36.Controls.Add(Me.btnIndicatorSSlow)
        Me.AdxRibbonMenu36.Controls.Add(Me.btnIndicatorUpperBollingBand)
        Me.AdxRibbonMenu36.Controls.Add(Me.btnIndicatorLowerBollingBand)
        Me.AdxRibbonMenu36.Id = "adxRibbonMenu_ce54077e47cf46d78ad86b964d2baa90"
        Me.AdxRibbonMenu36.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonMenu36.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonMenu36.Size = CType(1, AddinExpress.MSO.ADXRibbonXControlSize)
        '
        'btnIndicatorRSI
        '
        Me.btnIndicatorRSI.Caption = "RSI"
        Me.btnIndicatorRSI.Id = "adxRibbonButton_838048ef5d064f2abb4f549f4aa09436"
        Me.btnIndicatorRSI.ImageMso = "GroupFunctionLibrary"
        Me.btnIndicatorRSI.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnIndicatorRSI.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnIndicatorSMA
        '
        Me.btnIndicatorSMA.Caption = "SMA"
        Me.btnIndicatorSMA.Id = "adxRibbonButton_ff576144c7be430c9b7a2db90f6d0337"
        Me.btnIndicatorSMA.ImageMso = "GroupFunctionLibrary"
        Me.btnIndicatorSMA.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnIndicatorSMA.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnIndicatorEMA
        '
        Me.btnIndicatorEMA.Caption = "EMA"
        Me.btnIndicatorEMA.Id = "adxRibbonButton_8be82b2cb20f4b06838c0c2e98abc97e"
        Me.btnIndicatorEMA.ImageMso = "GroupFunctionLibrary"
        Me.btnIndicatorEMA.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnIndicatorEMA.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnIndicatorMACD
        '
        Me.btnIndicatorMACD.Caption = "MACD"
        Me.btnIndicatorMACD.Id = "adxRibbonButton_fb91d7707a6c4f0dad2277af77919ae0"
        Me.btnIndicatorMACD.ImageMso = "GroupFunctionLibrary"
        Me.btnIndicatorMACD.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnIndicatorMACD.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnIndicatorMACSignal
        '
        Me.btnIndicatorMACSignal.Caption = "MACD Signal"
        Me.btnIndicatorMACSignal.Id = "adxRibbonButton_f358dd9c9b2a4d2a984f810aadf5429a"
        Me.btnIndicatorMACSignal.ImageMso = "GroupFunctionLibrary"
        Me.btnIndicatorMACSignal.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnIndicatorMACSignal.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnIndicatorMoneyFlowIndex
        '
        Me.btnIndicatorMoneyFlowIndex.Caption = "Money Flow Index"
        Me.btnIndicatorMoneyFlowIndex.Id = "adxRibbonButton_956c11b316924633aad71b56ce9ce742"
        Me.btnIndicatorMoneyFlowIndex.ImageMso = "GroupFunctionLibrary"
        Me.btnIndicatorMoneyFlowIndex.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnIndicatorMoneyFlowIndex.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnIndicatorATR
        '
        Me.btnIndicatorATR.Caption = "ATR"
        Me.btnIndicatorATR.Id = "adxRibbonButton_eb3d9a7150d54a3aac3fe879016057ae"
        Me.btnIndicatorATR.ImageMso = "GroupFunctionLibrary"
        Me.btnIndicatorATR.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnIndicatorATR.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnIndicatorMomentum
        '
        Me.btnIndicatorMomentum.Caption = "Momentum"
        Me.btnIndicatorMomentum.Id = "adxRibbonButton_668d7b56b3a645049bf021d8b16bc927"
        Me.btnIndicatorMomentum.ImageMso = "GroupFunctionLibrary"
        Me.btnIndicatorMomentum.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnIndicatorMomentum.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnIndicatorADX
        '
        Me.btnIndicatorADX.Caption = "ADX"
        Me.btnIndicatorADX.Id = "adxRibbonButton_422e202db91146ab811352460e39dfe6"
        Me.btnIndicatorADX.ImageMso = "GroupFunctionLibrary"
        Me.btnIndicatorADX.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnIndicatorADX.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnIndicatorPluseDirectional
        '
        Me.btnIndicatorPluseDirectional.Caption = "Plus Directional Indicator"
        Me.btnIndicatorPluseDirectional.Id = "adxRibbonButton_1d21a60f718748ef83b93a4a1a033c26"
        Me.btnIndicatorPluseDirectional.ImageMso = "GroupFunctionLibrary"
        Me.btnIndicatorPluseDirectional.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnIndicatorPluseDirectional.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnIndicatorMinusDirectional
        '
        Me.btnIndicatorMinusDirectional.Caption = "Minus Directional Indicator"
        Me.btnIndicatorMinusDirectional.Id = "adxRibbonButton_997aa40d997f4893ac2d3effcca468be"
        Me.btnIndicatorMinusDirectional.ImageMso = "GroupFunctionLibrary"
        Me.btnIndicatorMinusDirectional.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnIndicatorMinusDirectional.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnIndicatorSFast
        '
        Me.btnIndicatorSFast.Caption = "Stochastic Fast"
        Me.btnIndicatorSFast.Id = "adxRibbonButton_a90673af4ae74dac8c3c7221111d9e2e"
        Me.btnIndicatorSFast.ImageMso = "GroupFunctionLibrary"
        Me.btnIndicatorSFast.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnIndicatorSFast.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnIndicatorSSlow
        '
        Me.btnIndicatorSSlow.Caption = "Stochastic Slow"
        Me.btnIndicatorSSlow.Id = "adxRibbonButton_8507fd70d07c47729e3e8d441fcbed53"
        Me.btnIndicatorSSlow.ImageMso = "GroupFunctionLibrary"
        Me.btnIndicatorSSlow.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnIndicatorSSlow.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnIndicatorUpperBollingBand
        '
        Me.btnIndicatorUpperBollingBand.Caption = "Upper Bollinger Band"
        Me.btnIndicatorUpperBollingBand.Id = "adxRibbonButton_51812774c4ac472b972a8e34f334b3c7"
        Me.btnIndicatorUpperBollingBand.ImageMso = "GroupFunctionLibrary"
        Me.btnIndicatorUpperBollingBand.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnIndicatorUpperBollingBand.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnIndicatorLowerBollingBand
        '
        Me.btnIndicatorLowerBollingBand.Caption = "Lower Bollinger Band"
        Me.btnIndicatorLowerBollingBand.Id = "adxRibbonButton_5b0e644c5775432b8998a791a5c2ad60"
        Me.btnIndicatorLowerBollingBand.ImageMso = "GroupFunctionLibrary"
        Me.btnIndicatorLowerBollingBand.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnIndicatorLowerBollingBand.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonSplitButton34
        '
        Me.AdxRibbonSplitButton34.Caption = "Ratios"
        Me.AdxRibbonSplitButton34.Controls.Add(Me.AdxRibbonMenu37)
        Me.AdxRibbonSplitButton34.Id = "adxRibbonSplitButton_44218598e4ac457e82c92fcba6d9cc8b"
        Me.AdxRibbonSplitButton34.ImageMso = "AdpDiagramKeys"
        Me.AdxRibbonSplitButton34.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonSplitButton34.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonSplitButton34.Size = CType(1, AddinExpress.MSO.ADXRibbonXControlSize)
        '
        'AdxRibbonMenu37
        '
        Me.AdxRibbonMenu37.Caption = "AdxRibbonMenu37"
        Me.AdxRibbonMenu37.Controls.Add(Me.btnKeyRatioPERatio)
        Me.AdxRibbonMenu37.Controls.Add(Me.btnKeyRatioShareOutstanding)
        Me.AdxRibbonMenu37.Controls.Add(Me.btnKeyRatioMarketCap)
        Me.AdxRibbonMenu37.Controls.Add(Me.btnKeyRatioGrossProfitMargin)
        Me.AdxRibbonMenu37.Controls.Add(Me.btnKeyRatioNetProfitMargin)
        Me.AdxRibbonMenu37.Controls.Add(Me.btnKeyRatioEPS)
        Me.AdxRibbonMenu37.Controls.Add(Me.btnKeyRatioRevenu)
        Me.AdxRibbonMenu37.Controls.Add(Me.btnKeyRatioDividendRate)
        Me.AdxRibbonMenu37.Controls.Add(Me.btnKeyRatioDividendYield)
        Me.AdxRibbonMenu37.Controls.Add(Me.btnKeyRatioReturnOnAssets)
        Me.AdxRibbonMenu37.Controls.Add(Me.btnKeyRatioReturnOnCapital)
        Me.AdxRibbonMenu37.Controls.Add(Me.btnKeyRatioCurrentRatio)
        Me.AdxRibbonMenu37.Controls.Add(Me.btnKeyRatioQuickRatio)
        Me.AdxRibbonMenu37.Controls.Add(Me.btnKeyRatioPricePerSale)
        Me.AdxRibbonMenu37.Controls.Add(Me.btnKeyRatioPricePerBook)
        Me.AdxRibbonMenu37.Controls.Add(Me.btnKeyRatioExDividendDate)
        Me.AdxRibbonMenu37.Controls.Add(Me.btnKeyRatioDividendPayDate)
        Me.AdxRibbonMenu37.Controls.Add(Me.btnKeyRatioEarningsDate)
        Me.AdxRibbonMenu37.Id = "adxRibbonMenu_f7914f8111a44cb8985538caf2148851"
        Me.AdxRibbonMenu37.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonMenu37.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonMenu37.Size = CType(1, AddinExpress.MSO.ADXRibbonXControlSize)
        '
        'btnKeyRatioPERatio
        '
        Me.btnKeyRatioPERatio.Caption = "PE Ratio"
        Me.btnKeyRatioPERatio.Id = "adxRibbonButton_345762bc3f774e6a997a31e339698e85"
        Me.btnKeyRatioPERatio.ImageMso = "GroupFunctionLibrary"
        Me.btnKeyRatioPERatio.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnKeyRatioPERatio.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnKeyRatioShareOutstanding
        '
        Me.btnKeyRatioShareOutstanding.Caption = "Share Outstanding"
        Me.btnKeyRatioShareOutstanding.Id = "adxRibbonButton_d334dd43a3be446bbe06cfd99d5d5b80"
        Me.btnKeyRatioShareOutstanding.ImageMso = "GroupFunctionLibrary"
        Me.btnKeyRatioShareOutstanding.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnKeyRatioShareOutstanding.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnKeyRatioMarketCap
        '
        Me.btnKeyRatioMarketCap.Caption = "Market Cap"
        Me.btnKeyRatioMarketCap.Id = "adxRibbonButton_1c1324272b0e4f05a603e0368a038941"
        Me.btnKeyRatioMarketCap.ImageMso = "GroupFunctionLibrary"
        Me.btnKeyRatioMarketCap.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnKeyRatioMarketCap.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnKeyRatioGrossProfitMargin
        '
        Me.btnKeyRatioGrossProfitMargin.Caption = "Gross Profit Margin"
        Me.btnKeyRatioGrossProfitMargin.Id = "adxRibbonButton_0d4f36a3515449e0a33faf8bbea7eaaa"
        Me.btnKeyRatioGrossProfitMargin.ImageMso = "GroupFunctionLibrary"
        Me.btnKeyRatioGrossProfitMargin.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnKeyRatioGrossProfitMargin.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnKeyRatioNetProfitMargin
        '
        Me.btnKeyRatioNetProfitMargin.Caption = "Net Profit Margin"
        Me.btnKeyRatioNetProfitMargin.Id = "adxRibbonButton_c4637e8cee504d09898b85dc69677d23"
        Me.btnKeyRatioNetProfitMargin.ImageMso = "GroupFunctionLibrary"
        Me.btnKeyRatioNetProfitMargin.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnKeyRatioNetProfitMargin.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnKeyRatioEPS
        '
        Me.btnKeyRatioEPS.Caption = "EPS (TTM)"
        Me.btnKeyRatioEPS.Id = "adxRibbonButton_dc95ed981973439b91722bf0d02ac1b2"
        Me.btnKeyRatioEPS.ImageMso = "GroupFunctionLibrary"
        Me.btnKeyRatioEPS.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnKeyRatioEPS.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnKeyRatioRevenu
        '
        Me.btnKeyRatioRevenu.Caption = "Revenue (TTM)"
        Me.btnKeyRatioRevenu.Id = "adxRibbonButton_4d8560bd9df14f74baba4a9528d86012"
        Me.btnKeyRatioRevenu.ImageMso = "GroupFunctionLibrary"
        Me.btnKeyRatioRevenu.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnKeyRatioRevenu.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnKeyRatioDividendRate
        '
        Me.btnKeyRatioDividendRate.Caption = "Dividend Rate"
        Me.btnKeyRatioDividendRate.Id = "adxRibbonButton_515726e2c7774f61accd2d53bdea00ab"
        Me.btnKeyRatioDividendRate.ImageMso = "GroupFunctionLibrary"
        Me.btnKeyRatioDividendRate.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnKeyRatioDividendRate.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnKeyRatioDividendYield
        '
        Me.btnKeyRatioDividendYield.Caption = "Dividend Yield"
        Me.btnKeyRatioDividendYield.Id = "adxRibbonButton_2c27bcd61114437c8ef631ff178333ae"
        Me.btnKeyRatioDividendYield.ImageMso = "GroupFunctionLibrary"
        Me.btnKeyRatioDividendYield.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnKeyRatioDividendYield.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnKeyRatioReturnOnAssets
        '
        Me.btnKeyRatioReturnOnAssets.Caption = "Return On Assets"
        Me.btnKeyRatioReturnOnAssets.Id = "adxRibbonButton_0fc44ef1bd2a4d84a6fd2d6939999d7d"
        Me.btnKeyRatioReturnOnAssets.ImageMso = "GroupFunctionLibrary"
        Me.btnKeyRatioReturnOnAssets.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnKeyRatioReturnOnAssets.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnKeyRatioReturnOnCapital
        '
        Me.btnKeyRatioReturnOnCapital.Caption = "Return On Capital"
        Me.btnKeyRatioReturnOnCapital.Id = "adxRibbonButton_3060ff464eca49f7b36d9d8afc38f92a"
        Me.btnKeyRatioReturnOnCapital.ImageMso = "GroupFunctionLibrary"
        Me.btnKeyRatioReturnOnCapital.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnKeyRatioReturnOnCapital.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnKeyRatioCurrentRatio
        '
        Me.btnKeyRatioCurrentRatio.Caption = "Current Ratio"
        Me.btnKeyRatioCurrentRatio.Id = "adxRibbonButton_07e78c20a29c4f9788715148eba8b74e"
        Me.btnKeyRatioCurrentRatio.ImageMso = "GroupFunctionLibrary"
        Me.btnKeyRatioCurrentRatio.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnKeyRatioCurrentRatio.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnKeyRatioQuickRatio
        '
        Me.btnKeyRatioQuickRatio.Caption = "Quick Ratio"
        Me.btnKeyRatioQuickRatio.Id = "adxRibbonButton_71933fa2f05a4ef29665739a66425109"
        Me.btnKeyRatioQuickRatio.ImageMso = "GroupFunctionLibrary"
        Me.btnKeyRatioQuickRatio.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnKeyRatioQuickRatio.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnKeyRatioPricePerSale
        '
        Me.btnKeyRatioPricePerSale.Caption = "Price Per Sales"
        Me.btnKeyRatioPricePerSale.Id = "adxRibbonButton_aea4aa4b63d1434096d41ccb6f8ae1a3"
        Me.btnKeyRatioPricePerSale.ImageMso = "GroupFunctionLibrary"
        Me.btnKeyRatioPricePerSale.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnKeyRatioPricePerSale.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnKeyRatioPricePerBook
        '
        Me.btnKeyRatioPricePerBook.Caption = "Price Per Book"
        Me.btnKeyRatioPricePerBook.Id = "adxRibbonButton_8ee65de59ab7481e9b0780b3176c4925"
        Me.btnKeyRatioPricePerBook.ImageMso = "GroupFunctionLibrary"
        Me.btnKeyRatioPricePerBook.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnKeyRatioPricePerBook.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnKeyRatioExDividendDate
        '
        Me.btnKeyRatioExDividendDate.Caption = "Ex-Dividend Date"
        Me.btnKeyRatioExDividendDate.Id = "adxRibbonButton_8985d86b5a9f46afa395c471e8caeb13"
        Me.btnKeyRatioExDividendDate.ImageMso = "GroupFunctionLibrary"
        Me.btnKeyRatioExDividendDate.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnKeyRatioExDividendDate.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnKeyRatioDividendPayDate
        '
        Me.btnKeyRatioDividendPayDate.Caption = "Dividend Pay Date"
        Me.btnKeyRatioDividendPayDate.Id = "adxRibbonButton_38aafb66e8b54799b1e09bb41108faba"
        Me.btnKeyRatioDividendPayDate.ImageMso = "GroupFunctionLibrary"
        Me.btnKeyRatioDividendPayDate.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnKeyRatioDividendPayDate.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnKeyRatioEarningsDate
        '
        Me.btnKeyRatioEarningsDate.Caption = "Earnings Date"
        Me.btnKeyRatioEarningsDate.Id = "adxRibbonButton_9afb3a66f1f74289b1a608dfd0b1ced1"
        Me.btnKeyRatioEarningsDate.ImageMso = "GroupFunctionLibrary"
        Me.btnKeyRatioEarningsDate.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnKeyRatioEarningsDate.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonSplitButton35
        '
        Me.AdxRibbonSplitButton35.Caption = "Performance"
        Me.AdxRibbonSplitButton35.Controls.Add(Me.AdxRibbonMenu38)
        Me.AdxRibbonSplitButton35.Id = "adxRibbonSplitButton_2b360c01af7b482c98205f5cc8ae77a6"
        Me.AdxRibbonSplitButton35.ImageMso = "ChartTypePieInsertGallery"
        Me.AdxRibbonSplitButton35.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonSplitButton35.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonSplitButton35.Size = CType(1, AddinExpress.MSO.ADXRibbonXControlSize)
        '
        'AdxRibbonMenu38
        '
        Me.AdxRibbonMenu38.Caption = "AdxRibbonMenu38"
        Me.AdxRibbonMenu38.Controls.Add(Me.btnPerformanceTwoDate)
        Me.AdxRibbonMenu38.Controls.Add(Me.btnPerformance7DayReturn)
        Me.AdxRibbonMenu38.Controls.Add(Me.btnPerformance30DaysReturn)
        Me.AdxRibbonMenu38.Controls.Add(Me.btnPerformance3MonthReturn)
        Me.AdxRibbonMenu38.Controls.Add(Me.btnPerformance1YearReturn)
        Me.AdxRibbonMenu38.Controls.Add(Me.btnPerformance5YearReturn)
        Me.AdxRibbonMenu38.Controls.Add(Me.btnPerformanceWTDReturn)
        Me.AdxRibbonMenu38.Controls.Add(Me.btnPerformanceQTDReturn)
        Me.AdxRibbonMenu38.Controls.Add(Me.btnPerformanceMTDReturn)
        Me.AdxRibbonMenu38.Controls.Add(Me.btnPerformanceYTDReturn)
        Me.AdxRibbonMenu38.Controls.Add(Me.btnPerformanceVolatilityTwoDate)
        Me.AdxRibbonMenu38.Controls.Add(Me.btnPerformanceVolatility7Day)
        Me.AdxRibbonMenu38.Controls.Add(Me.btnPerformanceVolatility30Day)
        Me.AdxRibbonMenu38.Controls.Add(Me.btnPerformanceBetaTwoDates)
        Me.AdxRibbonMenu38.Controls.Add(Me.btnPerformanceBeta7Day)
        Me.AdxRibbonMenu38.Controls.Add(Me.btnPerformance30DayBeta)
        Me.AdxRibbonMenu38.Id = "adxRibbonMenu_cf5a451326074535829cee6c7f4d9815"
        Me.AdxRibbonMenu38.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonMenu38.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonMenu38.Size = CType(1, AddinExpress.MSO.ADXRibbonXControlSize)
        '
        'btnPerformanceTwoDate
        '
        Me.btnPerformanceTwoDate.Caption = "Return Between Two Date"
        Me.btnPerformanceTwoDate.Id = "adxRibbonButton_347779bb1c394574bf8e1a089fcdb9bb"
        Me.btnPerformanceTwoDate.ImageMso = "GroupFunctionLibrary"
        Me.btnPerformanceTwoDate.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPerformanceTwoDate.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnPerformance7DayReturn
        '
        Me.btnPerformance7DayReturn.Caption = "7 Days Return"
        Me.btnPerformance7DayReturn.Id = "adxRibbonButton_76e334a263d840198c1f33f90eb6d35a"
        Me.btnPerformance7DayReturn.ImageMso = "GroupFunctionLibrary"
        Me.btnPerformance7DayReturn.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPerformance7DayReturn.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnPerformance30DaysReturn
        '
        Me.btnPerformance30DaysReturn.Caption = "30 Days Return"
        Me.btnPerformance30DaysReturn.Id = "adxRibbonButton_65555b399f1943c38c19f9aa924fe3df"
        Me.btnPerformance30DaysReturn.ImageMso = "GroupFunctionLibrary"
        Me.btnPerformance30DaysReturn.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPerformance30DaysReturn.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnPerformance3MonthReturn
        '
        Me.btnPerformance3MonthReturn.Caption = "3 Month Return"
        Me.btnPerformance3MonthReturn.Id = "adxRibbonButton_949fa239b5a94f248e1d9fb7af0e0726"
        Me.btnPerformance3MonthReturn.ImageMso = "GroupFunctionLibrary"
        Me.btnPerformance3MonthReturn.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPerformance3MonthReturn.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnPerformance1YearReturn
        '
        Me.btnPerformance1YearReturn.Caption = "1 Year Return"
        Me.btnPerformance1YearReturn.Id = "adxRibbonButton_b559355ed6674c099ac9d0493bd145db"
        Me.btnPerformance1YearReturn.ImageMso = "GroupFunctionLibrary"
        Me.btnPerformance1YearReturn.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPerformance1YearReturn.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnPerformance5YearReturn
        '
        Me.btnPerformance5YearReturn.Caption = "5 Year Return"
        Me.btnPerformance5YearReturn.Id = "adxRibbonButton_03600abfebf741e69bed570f30b82782"
        Me.btnPerformance5YearReturn.ImageMso = "GroupFunctionLibrary"
        Me.btnPerformance5YearReturn.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPerformance5YearReturn.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnPerformanceWTDReturn
        '
        Me.btnPerformanceWTDReturn.Caption = "WTD Return"
        Me.btnPerformanceWTDReturn.Id = "adxRibbonButton_8a5d180e7d064a5f972a40e607acbb3a"
        Me.btnPerformanceWTDReturn.ImageMso = "GroupFunctionLibrary"
        Me.btnPerformanceWTDReturn.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPerformanceWTDReturn.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnPerformanceQTDReturn
        '
        Me.btnPerformanceQTDReturn.Caption = "QTD Return"
        Me.btnPerformanceQTDReturn.Id = "adxRibbonButton_dd06681a09df4152b9629df5e7d9e7e0"
        Me.btnPerformanceQTDReturn.ImageMso = "GroupFunctionLibrary"
        Me.btnPerformanceQTDReturn.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPerformanceQTDReturn.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnPerformanceMTDReturn
        '
        Me.btnPerformanceMTDReturn.Caption = "MTD Return"
        Me.btnPerformanceMTDReturn.Id = "adxRibbonButton_4d3e4caf19204c48bb24ee47ef160cb5"
        Me.btnPerformanceMTDReturn.ImageMso = "GroupFunctionLibrary"
        Me.btnPerformanceMTDReturn.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPerformanceMTDReturn.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnPerformanceYTDReturn
        '
        Me.btnPerformanceYTDReturn.Caption = "YTD Return"
        Me.btnPerformanceYTDReturn.Id = "adxRibbonButton_8c60f21b8ad643ccb1721e1f696f72cc"
        Me.btnPerformanceYTDReturn.ImageMso = "GroupFunctionLibrary"
        Me.btnPerformanceYTDReturn.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPerformanceYTDReturn.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnPerformanceVolatilityTwoDate
        '
        Me.btnPerformanceVolatilityTwoDate.Caption = "Volatility Between Two Date"
        Me.btnPerformanceVolatilityTwoDate.Id = "adxRibbonButton_e923b2190623497c9ecbf490c961b553"
        Me.btnPerformanceVolatilityTwoDate.ImageMso = "GroupFunctionLibrary"
        Me.btnPerformanceVolatilityTwoDate.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPerformanceVolatilityTwoDate.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnPerformanceVolatility7Day
        '
        Me.btnPerformanceVolatility7Day.Caption = "7 Day Volatility "
        Me.btnPerformanceVolatility7Day.Id = "adxRibbonButton_858bdce201ee498a95277efab1ad5457"
        Me.btnPerformanceVolatility7Day.ImageMso = "GroupFunctionLibrary"
        Me.btnPerformanceVolatility7Day.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPerformanceVolatility7Day.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnPerformanceVolatility30Day
        '
        Me.btnPerformanceVolatility30Day.Caption = "30 Day Volatility"
        Me.btnPerformanceVolatility30Day.Id = "adxRibbonButton_f3859e7e6b824df8bab28465b1c6e731"
        Me.btnPerformanceVolatility30Day.ImageMso = "GroupFunctionLibrary"
        Me.btnPerformanceVolatility30Day.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPerformanceVolatility30Day.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnPerformanceBetaTwoDates
        '
        Me.btnPerformanceBetaTwoDates.Caption = "Beta Between Two Dates"
        Me.btnPerformanceBetaTwoDates.Id = "adxRibbonButton_c9b1b16bb9e24e88b75eccbb21da2434"
        Me.btnPerformanceBetaTwoDates.ImageMso = "GroupFunctionLibrary"
        Me.btnPerformanceBetaTwoDates.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPerformanceBetaTwoDates.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnPerformanceBeta7Day
        '
        Me.btnPerformanceBeta7Day.Caption = "7 Day Beta"
        Me.btnPerformanceBeta7Day.Id = "adxRibbonButton_0c374e71d7754a2991c516516b930aba"
        Me.btnPerformanceBeta7Day.ImageMso = "GroupFunctionLibrary"
        Me.btnPerformanceBeta7Day.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPerformanceBeta7Day.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnPerformance30DayBeta
        '
        Me.btnPerformance30DayBeta.Caption = "30 Day Beta"
        Me.btnPerformance30DayBeta.Id = "adxRibbonButton_04df615dbbe64d8db87a225e9e9e23d4"
        Me.btnPerformance30DayBeta.ImageMso = "GroupFunctionLibrary"
        Me.btnPerformance30DayBeta.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPerformance30DayBeta.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonSplitButton36
        '
        Me.AdxRibbonSplitButton36.Caption = "Fundamentals"
        Me.AdxRibbonSplitButton36.Controls.Add(Me.AdxRibbonMenu39)
        Me.AdxRibbonSplitButton36.Id = "adxRibbonSplitButton_d3afc5f7b09d4072a81c3c5dd03ba868"
        Me.AdxRibbonSplitButton36.ImageMso = "DollarSign"
        Me.AdxRibbonSplitButton36.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonSplitButton36.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonSplitButton36.Size = CType(1, AddinExpress.MSO.ADXRibbonXControlSize)
        '
        'AdxRibbonMenu39
        '
        Me.AdxRibbonMenu39.Caption = "AdxRibbonMenu39"
        Me.AdxRibbonMenu39.Controls.Add(Me.btnFundamentalsRevenueLastYear)
        Me.AdxRibbonMenu39.Controls.Add(Me.btnFundamentalsRevenueLastQuater)
        Me.AdxRibbonMenu39.Controls.Add(Me.btnFundamentalsRevenue2021)
        Me.AdxRibbonMenu39.Controls.Add(Me.btnFundamentalsRevenueQuarter2021)
        Me.AdxRibbonMenu39.Controls.Add(Me.btnFundamentalsRevenue3Quarter)
        Me.AdxRibbonMenu39.Controls.Add(Me.btnFundamentalsRevenue3Year)
        Me.AdxRibbonMenu39.Controls.Add(Me.btnFundamentalsCOGS)
        Me.AdxRibbonMenu39.Controls.Add(Me.btnFundamentalsGrossProfit)
        Me.AdxRibbonMenu39.Controls.Add(Me.btnFundamentalsDepreciation)
        Me.AdxRibbonMenu39.Controls.Add(Me.btnFundamentalsEPS)
        Me.AdxRibbonMenu39.Controls.Add(Me.btnFundamentalsTotalAssets)
        Me.AdxRibbonMenu39.Controls.Add(Me.btnFundamentalsTotalLiab)
        Me.AdxRibbonMenu39.Controls.Add(Me.btnFundamentalsPPE)
        Me.AdxRibbonMenu39.Controls.Add(Me.btnFundamentalsCashPerShare)
        Me.AdxRibbonMenu39.Controls.Add(Me.btnFundamentalsCashFlowPerShare)
        Me.AdxRibbonMenu39.Controls.Add(Me.btnFundamentalsDebitToEquityRatio)
        Me.AdxRibbonMenu39.Id = "adxRibbonMenu_683cf03ca8b04d1884967411081e19fc"
        Me.AdxRibbonMenu39.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonMenu39.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonMenu39.Size = CType(1, AddinExpress.MSO.ADXRibbonXControlSize)
        '
        'btnFundamentalsRevenueLastYear
        '
        Me.btnFundamentalsRevenueLastYear.Caption = "Revenue - Last Year"
        Me.btnFundamentalsRevenueLastYear.Id = "adxRibbonButton_141859d844a74d61a3086b488aae889b"
        Me.btnFundamentalsRevenueLastYear.ImageMso = "GroupFunctionLibrary"
        Me.btnFundamentalsRevenueLastYear.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnFundamentalsRevenueLastYear.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnFundamentalsRevenueLastQuater
        '
        Me.btnFundamentalsRevenueLastQuater.Caption = "Revenue - Last Quarter"
        Me.btnFundamentalsRevenueLastQuater.Id = "adxRibbonButton_bc4af1320c2f4b328053689116ea85aa"
        Me.btnFundamentalsRevenueLastQuater.ImageMso = "GroupFunctionLibrary"
        Me.btnFundamentalsRevenueLastQuater.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnFundamentalsRevenueLastQuater.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnFundamentalsRevenue2021
        '
        Me.btnFundamentalsRevenue2021.Caption = "Revenue - 2021"
        Me.btnFundamentalsRevenue2021.Id = "adxRibbonButton_6c9bdccd72e349c28958295621176f8a"
        Me.btnFundamentalsRevenue2021.ImageMso = "GroupFunctionLibrary"
        Me.btnFundamentalsRevenue2021.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnFundamentalsRevenue2021.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnFundamentalsRevenueQuarter2021
        '
        Me.btnFundamentalsRevenueQuarter2021.Caption = "Revenue - 2021, Quarter 2"
        Me.btnFundamentalsRevenueQuarter2021.Id = "adxRibbonButton_7708406328c842fe816b7bb7281fab34"
        Me.btnFundamentalsRevenueQuarter2021.ImageMso = "GroupFunctionLibrary"
        Me.btnFundamentalsRevenueQuarter2021.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnFundamentalsRevenueQuarter2021.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnFundamentalsRevenue3Quarter
        '
        Me.btnFundamentalsRevenue3Quarter.Caption = "Revenue - 3 Quarter Ago"
        Me.btnFundamentalsRevenue3Quarter.Id = "adxRibbonButton_9e40f533954848499733814ccff5ec50"
        Me.btnFundamentalsRevenue3Quarter.ImageMso = "GroupFunctionLibrary"
        Me.btnFundamentalsRevenue3Quarter.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnFundamentalsRevenue3Quarter.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnFundamentalsRevenue3Year
        '
        Me.btnFundamentalsRevenue3Year.Caption = "Revenue - 3 Year Ago"
        Me.btnFundamentalsRevenue3Year.Id = "adxRibbonButton_ee34d9e5ba4d4f018cc5fb62182f25ef"
        Me.btnFundamentalsRevenue3Year.ImageMso = "GroupFunctionLibrary"
        Me.btnFundamentalsRevenue3Year.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnFundamentalsRevenue3Year.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnFundamentalsCOGS
        '
        Me.btnFundamentalsCOGS.Caption = "COGS"
        Me.btnFundamentalsCOGS.Id = "adxRibbonButton_83e4bdc5936e4de8841692e5cbd9b615"
        Me.btnFundamentalsCOGS.ImageMso = "GroupFunctionLibrary"
        Me.btnFundamentalsCOGS.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnFundamentalsCOGS.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnFundamentalsGrossProfit
        '
        Me.btnFundamentalsGrossProfit.Caption = "Gross Profit"
        Me.btnFundamentalsGrossProfit.Id = "adxRibbonButton_d47876d8db8c460ebfae04af34edaf7f"
        Me.btnFundamentalsGrossProfit.ImageMso = "GroupFunctionLibrary"
        Me.btnFundamentalsGrossProfit.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnFundamentalsGrossProfit.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnFundamentalsDepreciation
        '
        Me.btnFundamentalsDepreciation.Caption = "Depreciation"
        Me.btnFundamentalsDepreciation.Id = "adxRibbonButton_32906385da7e4e21802991f9e179b3c9"
        Me.btnFundamentalsDepreciation.ImageMso = "GroupFunctionLibrary"
        Me.btnFundamentalsDepreciation.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnFundamentalsDepreciation.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnFundamentalsEPS
        '
        Me.btnFundamentalsEPS.Caption = "EPS"
        Me.btnFundamentalsEPS.Id = "adxRibbonButton_333a962e2ebd4b0c8ba102c9220d2293"
        Me.btnFundamentalsEPS.ImageMso = "GroupFunctionLibrary"
        Me.btnFundamentalsEPS.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnFundamentalsEPS.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnFundamentalsTotalAssets
        '
        Me.btnFundamentalsTotalAssets.Caption = "Total Assets"
        Me.btnFundamentalsTotalAssets.Id = "adxRibbonButton_2a6439d0e4c44988b5194b088139cc18"
        Me.btnFundamentalsTotalAssets.ImageMso = "GroupFunctionLibrary"
        Me.btnFundamentalsTotalAssets.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnFundamentalsTotalAssets.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnFundamentalsTotalLiab
        '
        Me.btnFundamentalsTotalLiab.Caption = "Total Liabilities"
        Me.btnFundamentalsTotalLiab.Id = "adxRibbonButton_60af83f2043b4093a0cecd89b141178a"
        Me.btnFundamentalsTotalLiab.ImageMso = "GroupFunctionLibrary"
        Me.btnFundamentalsTotalLiab.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnFundamentalsTotalLiab.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnFundamentalsPPE
        '
        Me.btnFundamentalsPPE.Caption = "PPE"
        Me.btnFundamentalsPPE.Id = "adxRibbonButton_295b6b84b4ee487f90b30786a0ecd2bf"
        Me.btnFundamentalsPPE.ImageMso = "GroupFunctionLibrary"
        Me.btnFundamentalsPPE.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnFundamentalsPPE.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnFundamentalsCashPerShare
        '
        Me.btnFundamentalsCashPerShare.Caption = "Cash Per Share"
        Me.btnFundamentalsCashPerShare.Id = "adxRibbonButton_68e42bc7550b434c8239606b75a15989"
        Me.btnFundamentalsCashPerShare.ImageMso = "GroupFunctionLibrary"
        Me.btnFundamentalsCashPerShare.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnFundamentalsCashPerShare.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnFundamentalsCashFlowPerShare
        '
        Me.btnFundamentalsCashFlowPerShare.Caption = "Cash Flow Per Share"
        Me.btnFundamentalsCashFlowPerShare.Id = "adxRibbonButton_a0b492a4bdfb4abfb6cb525cc72f5cf9"
        Me.btnFundamentalsCashFlowPerShare.ImageMso = "GroupFunctionLibrary"
        Me.btnFundamentalsCashFlowPerShare.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnFundamentalsCashFlowPerShare.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnFundamentalsDebitToEquityRatio
        '
        Me.btnFundamentalsDebitToEquityRatio.Caption = "Debt To Equity Ratio"
        Me.btnFundamentalsDebitToEquityRatio.Id = "adxRibbonButton_6625c755b28741c19ae3c9734729bc06"
        Me.btnFundamentalsDebitToEquityRatio.ImageMso = "GroupFunctionLibrary"
        Me.btnFundamentalsDebitToEquityRatio.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnFundamentalsDebitToEquityRatio.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonSplitButton37
        '
        Me.AdxRibbonSplitButton37.Caption = "Trading"
        Me.AdxRibbonSplitButton37.Controls.Add(Me.AdxRibbonMenu42)
        Me.AdxRibbonSplitButton37.Id = "adxRibbonSplitButton_b6546314847446fdb8c1a3be131c9264"
        Me.AdxRibbonSplitButton37.ImageMso = "AutoFormatWizard"
        Me.AdxRibbonSplitButton37.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonSplitButton37.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonSplitButton37.Size = CType(1, AddinExpress.MSO.ADXRibbonXControlSize)
        '
        'AdxRibbonMenu42
        '
        Me.AdxRibbonMenu42.Caption = "AdxRibbonMenu42"
        Me.AdxRibbonMenu42.Controls.Add(Me.btnSingleLegTradier)
        Me.AdxRibbonMenu42.Controls.Add(Me.btnSingleLegOrion)
        Me.AdxRibbonMenu42.Controls.Add(Me.AdxRibbonSplitButton40)
        Me.AdxRibbonMenu42.Controls.Add(Me.AdxRibbonSplitButton39)
        Me.AdxRibbonMenu42.Controls.Add(Me.AdxRibbonSplitButton38)
        Me.AdxRibbonMenu42.Id = "adxRibbonMenu_a760bde9be0c432a91579308ea562f70"
        Me.AdxRibbonMenu42.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonMenu42.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonMenu42.Size = CType(1, AddinExpress.MSO.ADXRibbonXControlSize)
        '
        'btnSingleLegTradier
        '
        Me.btnSingleLegTradier.Caption = "Tradier"
        Me.btnSingleLegTradier.Controls.Add(Me.AdxRibbonMenu43)
        Me.btnSingleLegTradier.Id = "adxRibbonSplitButton_3e087cc5fe3f4c84abc9916c6b792979"
        Me.btnSingleLegTradier.ImageMso = "GroupFunctionLibrary"
        Me.btnSingleLegTradier.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnSingleLegTradier.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonMenu43
        '
        Me.AdxRibbonMenu43.Caption = "AdxRibbonMenu43"
        Me.AdxRibbonMenu43.Controls.Add(Me.btnTradingSingleLegTradier)
        Me.AdxRibbonMenu43.Controls.Add(Me.btnTradingMultiLegTradier)
        Me.AdxRibbonMenu43.Id = "adxRibbonMenu_dc29bf3d9e474841809607435c0178f2"
        Me.AdxRibbonMenu43.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonMenu43.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnTradingSingleLegTradier
        '
        Me.btnTradingSingleLegTradier.Caption = "SingleLeg Trade"
        Me.btnTradingSingleLegTradier.Id = "adxRibbonButton_df63b94dc2bc4f1f96bbb5bc4a8d1249"
        Me.btnTradingSingleLegTradier.ImageMso = "GroupFunctionLibrary"
        Me.btnTradingSingleLegTradier.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnTradingSingleLegTradier.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnTradingMultiLegTradier
        '
        Me.btnTradingMultiLegTradier.Caption = "MultiLeg Trade"
        Me.btnTradingMultiLegTradier.Id = "adxRibbonButton_ab0a136c546e486cb35c20a3548af6c9"
        Me.btnTradingMultiLegTradier.ImageMso = "GroupFunctionLibrary"
        Me.btnTradingMultiLegTradier.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnTradingMultiLegTradier.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnSingleLegOrion
        '
        Me.btnSingleLegOrion.Caption = "Orion"
        Me.btnSingleLegOrion.Controls.Add(Me.AdxRibbonMenu44)
        Me.btnSingleLegOrion.Id = "adxRibbonSplitButton_013a9691e92a4e91a7602be79790d60a"
        Me.btnSingleLegOrion.ImageMso = "GroupFunctionLibrary"
        Me.btnSingleLegOrion.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnSingleLegOrion.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonMenu44
        '
        Me.AdxRibbonMenu44.Caption = "AdxRibbonMenu44"
        Me.AdxRibbonMenu44.Controls.Add(Me.AdxRibbonButton210)
        Me.AdxRibbonMenu44.Id = "adxRibbonMenu_964aca7ab15c460a84bde0f1e3aa996a"
        Me.AdxRibbonMenu44.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonMenu44.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton210
        '
        Me.AdxRibbonButton210.Caption = "SingleLeg Trade"
        Me.AdxRibbonButton210.Id = "adxRibbonButton_01e43f54016140488fa6e33a75123184"
        Me.AdxRibbonButton210.ImageMso = "GroupFunctionLibrary"
        Me.AdxRibbonButton210.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton210.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonSplitButton40
        '
        Me.AdxRibbonSplitButton40.Caption = "ThinkOrSwim"
        Me.AdxRibbonSplitButton40.Controls.Add(Me.AdxRibbonMenu47)
        Me.AdxRibbonSplitButton40.Id = "adxRibbonSplitButton_2a6a5abcd8a34dd282f5135a6e34df11"
        Me.AdxRibbonSplitButton40.ImageMso = "GroupFunctionLibrary"
        Me.AdxRibbonSplitButton40.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonSplitButton40.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonMenu47
        '
        Me.AdxRibbonMenu47.Caption = "AdxRibbonMenu47"
        Me.AdxRibbonMenu47.Controls.Add(Me.btnThinkOrSwimSingleLegTrade)
        Me.AdxRibbonMenu47.Controls.Add(Me.btnThinkOrSwimMultiLegTrade)
        Me.AdxRibbonMenu47.Id = "adxRibbonMenu_d9657a6c37da430c9a707c5802a8e3dd"
        Me.AdxRibbonMenu47.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonMenu47.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnThinkOrSwimSingleLegTrade
        '
        Me.btnThinkOrSwimSingleLegTrade.Caption = "SingleLeg Trade"
        Me.btnThinkOrSwimSingleLegTrade.Id = "adxRibbonButton_40f88a58897a4150b50b1695cd082529"
        Me.btnThinkOrSwimSingleLegTrade.ImageMso = "GroupFunctionLibrary"
        Me.btnThinkOrSwimSingleLegTrade.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnThinkOrSwimSingleLegTrade.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'btnThinkOrSwimMultiLegTrade
        '
        Me.btnThinkOrSwimMultiLegTrade.Caption = "MultiLeg Trade"
        Me.btnThinkOrSwimMultiLegTrade.Id = "adxRibbonButton_bc054b1b0bde4a7ca724768cd7232d44"
        Me.btnThinkOrSwimMultiLegTrade.ImageMso = "GroupFunctionLibrary"
        Me.btnThinkOrSwimMultiLegTrade.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnThinkOrSwimMultiLegTrade.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonSplitButton39
        '
        Me.AdxRibbonSplitButton39.Caption = "Convert Option Symbol"
        Me.AdxRibbonSplitButton39.Controls.Add(Me.AdxRibbonMenu46)
        Me.AdxRibbonSplitButton39.Id = "adxRibbonSplitButton_60829076088e44cf831932081f828e73"
        Me.AdxRibbonSplitButton39.ImageMso = "ReplaceDialog"
        Me.AdxRibbonSplitButton39.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonSplitButton39.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonMenu46
        '
        Me.AdxRibbonMenu46.Caption = "AdxRibbonMenu46"
        Me.AdxRibbonMenu46.Controls.Add(Me.AdxRibbonButton219)
        Me.AdxRibbonMenu46.Controls.Add(Me.AdxRibbonButton220)
        Me.AdxRibbonMenu46.Controls.Add(Me.AdxRibbonButton221)
        Me.AdxRibbonMenu46.Controls.Add(Me.AdxRibbonButton222)
        Me.AdxRibbonMenu46.Controls.Add(Me.AdxRibbonButton223)
        Me.AdxRibbonMenu46.Controls.Add(Me.AdxRibbonButton224)
        Me.AdxRibbonMenu46.Controls.Add(Me.AdxRibbonButton225)
        Me.AdxRibbonMenu46.Controls.Add(Me.AdxRibbonButton226)
        Me.AdxRibbonMenu46.Controls.Add(Me.AdxRibbonButton227)
        Me.AdxRibbonMenu46.Controls.Add(Me.AdxRibbonButton228)
        Me.AdxRibbonMenu46.Controls.Add(Me.AdxRibbonButton229)
        Me.AdxRibbonMenu46.Controls.Add(Me.AdxRibbonButton230)
        Me.AdxRibbonMenu46.Controls.Add(Me.AdxRibbonButton231)
        Me.AdxRibbonMenu46.Id = "adxRibbonMenu_a8acef4a327640128987edced74cb9c5"
        Me.AdxRibbonMenu46.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonMenu46.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton219
        '
        Me.AdxRibbonButton219.Caption = "To QuoteMedia format"
        Me.AdxRibbonButton219.Id = "adxRibbonButton_99746f5e59b14a6183472cbd621378b0"
        Me.AdxRibbonButton219.ImageMso = "ReplaceDialog"
        Me.AdxRibbonButton219.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton219.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton220
        '
        Me.AdxRibbonButton220.Caption = "To YahooFinance format"
        Me.AdxRibbonButton220.Id = "adxRibbonButton_7fbb3af373ea4d929e41d6e596b9d75d"
        Me.AdxRibbonButton220.ImageMso = "ReplaceDialog"
        Me.AdxRibbonButton220.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton220.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton221
        '
        Me.AdxRibbonButton221.Caption = "To CharlesShwab format"
        Me.AdxRibbonButton221.Id = "adxRibbonButton_203ffbe7c489417498a18fd693942a87"
        Me.AdxRibbonButton221.ImageMso = "ReplaceDialog"
        Me.AdxRibbonButton221.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton221.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton222
        '
        Me.AdxRibbonButton222.Caption = "To TradeStation format"
        Me.AdxRibbonButton222.Id = "adxRibbonButton_5f3f8881adf642118545c0a3854fc4e5"
        Me.AdxRibbonButton222.ImageMso = "ReplaceDialog"
        Me.AdxRibbonButton222.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton222.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton223
        '
        Me.AdxRibbonButton223.Caption = "To ESignal format"
        Me.AdxRibbonButton223.Id = "adxRibbonButton_feee1209b17f4eb2a0380bb70cbca573"
        Me.AdxRibbonButton223.ImageMso = "ReplaceDialog"
        Me.AdxRibbonButton223.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton223.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton224
        '
        Me.AdxRibbonButton224.Caption = "To TDAmeritrade format"
        Me.AdxRibbonButton224.Id = "adxRibbonButton_c75e20e025ca4ed88d0ac6999a516f2a"
        Me.AdxRibbonButton224.ImageMso = "ReplaceDialog"
        Me.AdxRibbonButton224.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton224.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton225
        '
        Me.AdxRibbonButton225.Caption = "To ETrade format"
        Me.AdxRibbonButton225.Id = "adxRibbonButton_f453d336fe2a493eb47217bbef4f5c05"
        Me.AdxRibbonButton225.ImageMso = "ReplaceDialog"
        Me.AdxRibbonButton225.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton225.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton226
        '
        Me.AdxRibbonButton226.Caption = "To Metastock format"
        Me.AdxRibbonButton226.Id = "adxRibbonButton_3002284914ac4fd98edda82d4b20d003"
        Me.AdxRibbonButton226.ImageMso = "ReplaceDialog"
        Me.AdxRibbonButton226.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton226.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton227
        '
        Me.AdxRibbonButton227.Caption = "To InteractiveBrokers format"
        Me.AdxRibbonButton227.Id = "adxRibbonButton_a69053f562e44d33be104d6231ad333e"
        Me.AdxRibbonButton227.ImageMso = "ReplaceDialog"
        Me.AdxRibbonButton227.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton227.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton228
        '
        Me.AdxRibbonButton228.Caption = "To ThinkOrSwim format"
        Me.AdxRibbonButton228.Id = "adxRibbonButton_3c3427b647874f8fa5ed0308b6708f5a"
        Me.AdxRibbonButton228.ImageMso = "ReplaceDialog"
        Me.AdxRibbonButton228.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton228.Ribbons = CType(524288, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton229
        '
        Me.AdxRibbonButton229.Caption = "To BarChart format"
        Me.AdxRibbonButton229.Id = "adxRibbonButton_4f45c98712ae444195be440c539e9739"
        Me.AdxRibbonButton229.ImageMso = "ReplaceDialog"
        Me.AdxRibbonButton229.ImageTransparentColor = System.Drawing.Color.Transparent

    End Sub

End Class
