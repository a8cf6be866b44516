Imports System.Math
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Drawing
Imports AddinExpress.XL
Imports Microsoft.Office.Interop
Imports NorriRia.Xlsfile
Imports NorriRia.FILE
Imports AddinExpress.MSO
Imports NorriRia.UserDefinedScreenControl
Imports System.Data.SqlTypes
Imports System.Diagnostics
Imports System.Security
Imports System.Runtime
Imports DevExpress.Utils
Imports DevExpress.XtraCharts.Native
Imports NorriRia.ChartControl
Imports DevExpress.XtraGrid
Imports System.Timers
Imports System.Web
Imports DevExpress.XtraEditors
Imports LogicNP.CryptoLicensing
Imports NorriRia.Common
Imports NorriRia.iFaces
Imports System.IO.Compression
Imports Newtonsoft.Json
Imports EO.WebBrowser

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Me.AdxRibbonButtonSnapshot.ScreenTip = "Save a copy of this workbook with every formula turned into its current value, named with the date and time. Your workbook is not changed."
        'AutoRefreshFiveMinutesCheckBox
        Me.AutoRefreshFiveMinutesCheckBox.Caption = "5 Min Refresh"
        Me.AutoRefreshFiveMinutesCheckBox.Id = "adxRibbonCheckBox_8edfb4e976ba44a48587e755d6a8cbe8"
        Me.AutoRefreshFiveMinutesCheckBox.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonSeparator2
        Me.AdxRibbonSeparator2.Id = "adxRibbonSeparator_9bfd4887947e45309ea2905eb6ca1e1d"
        Me.AdxRibbonSeparator2.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'StreamEnableCheckBox
        Me.StreamEnableCheckBox.Caption = "Streaming"
        Me.StreamEnableCheckBox.Id = "adxRibbonCheckBox_3138b19d8ba347ce9de7f147dfcbe033"
        Me.StreamEnableCheckBox.Pressed = true
        Me.StreamEnableCheckBox.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        Me.StreamEnableCheckBox.Visible = false
        'AutoRefreshMinuteCheckBox
        Me.AutoRefreshMinuteCheckBox.Caption = "1 Min Refresh"
        Me.AutoRefreshMinuteCheckBox.Id = "adxRibbonCheckBox_41266307a4c842408422f91812ba7acd"
        Me.AutoRefreshMinuteCheckBox.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        Me.AutoRefreshMinuteCheckBox.Visible = false
        'adxRibbonButtonStreamStatus
        Me.adxRibbonButtonStreamStatus.Caption = "Streaming is ON"
        Me.adxRibbonButtonStreamStatus.Id = "adxRibbonButton_a5938faab8994c58b847c0191223916e"
        Me.adxRibbonButtonStreamStatus.ImageMso = "MacroPlay"
        Me.adxRibbonButtonStreamStatus.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.adxRibbonButtonStreamStatus.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        Me.adxRibbonButtonStreamStatus.Size = CType(1,AddinExpress.MSO.ADXRibbonXControlSize)
        'adxRibbonButtonStreamOff
        Me.adxRibbonButtonStreamOff.Caption = "Streaming is Off"
        Me.adxRibbonButtonStreamOff.Id = "adxRibbonButton_f78904ae801d41beba2e123ee4feb3c2"
        Me.adxRibbonButtonStreamOff.ImageMso = "MacroRecorderStop"
        Me.adxRibbonButtonStreamOff.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.adxRibbonButtonStreamOff.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        Me.adxRibbonButtonStreamOff.Size = CType(1,AddinExpress.MSO.ADXRibbonXControlSize)
        Me.adxRibbonButtonStreamOff.Visible = false
        'AdxRibbonGroup2
        Me.AdxRibbonGroup2.Caption = "Historical Pricing"
        Me.AdxRibbonGroup2.CenterVertically = true
        Me.AdxRibbonGroup2.Controls.Add(Me.MinuteData)
        Me.AdxRibbonGroup2.Controls.Add(Me.AdxRibbonSplitButton22)
        Me.AdxRibbonGroup2.Controls.Add(Me.AdxRibbonSplitButton20)
        Me.AdxRibbonGroup2.Id = "adxRibbonGroup_b274daf8018b450c84a0978141b2959e"
        Me.AdxRibbonGroup2.ImageMso = "DateAndTimeInsert"
        Me.AdxRibbonGroup2.ImageTransparentColor = System.Drawing.Color.Turquoise
        Me.AdxRibbonGroup2.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'MinuteData
        Me.MinuteData.Caption = "Daily Minute Data"
        Me.MinuteData.Id = "adxRibbonButton_6a120b059e94407791727c86d65ea91d"
        Me.MinuteData.ImageMso = "StartAfterPrevious"
        Me.MinuteData.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.MinuteData.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        Me.MinuteData.Visible = false
        'AdxRibbonSplitButton22
        Me.AdxRibbonSplitButton22.Caption = "1 Year Close"
        Me.AdxRibbonSplitButton22.Controls.Add(Me.AdxRibbonMenu21)
        Me.AdxRibbonSplitButton22.Id = "adxRibbonSplitButton_63dea95952554f27a25b908f47b5a27f"
        Me.AdxRibbonSplitButton22.ImageMso = "DateAndTimeInsert"
        Me.AdxRibbonSplitButton22.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonSplitButton22.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonSplitButton22.Size = CType(1,AddinExpress.MSO.ADXRibbonXControlSize)
        'AdxRibbonMenu21
        Me.AdxRibbonMenu21.Caption = "Last 30 Trading Days"
        Me.AdxRibbonMenu21.Controls.Add(Me.AdxRibbonButton6)
        Me.AdxRibbonMenu21.Controls.Add(Me.AdxRibbonButton170)
        Me.AdxRibbonMenu21.Controls.Add(Me.AdxRibbonButton171)
        Me.AdxRibbonMenu21.Controls.Add(Me.AdxRibbonButton172)
        Me.AdxRibbonMenu21.Id = "adxRibbonMenu_cbc506989762416ebeb3d141cc57c07b"
        Me.AdxRibbonMenu21.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonMenu21.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonMenu21.Size = CType(1,AddinExpress.MSO.ADXRibbonXControlSize)
        'AdxRibbonButton6
        Me.AdxRibbonButton6.Caption = "Last 30 Trading days"
        Me.AdxRibbonButton6.Id = "adxRibbonButton_e122de21365c413a9a9c3570c7e42b82"
        Me.AdxRibbonButton6.ImageMso = "ContentControlDate"
        Me.AdxRibbonButton6.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton6.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonButton170
        Me.AdxRibbonButton170.Caption = "Last 60 Trading Days"
        Me.AdxRibbonButton170.Id = "adxRibbonButton_1fc99fc8744a4824902640d0e3e805fb"
        Me.AdxRibbonButton170.ImageMso = "ContentControlDate"
        Me.AdxRibbonButton170.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton170.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonButton171
        Me.AdxRibbonButton171.Caption = "Last 100 Trading Days"
        Me.AdxRibbonButton171.Id = "adxRibbonButton_29df670a25c7402a818031051ffb2f98"
        Me.AdxRibbonButton171.ImageMso = "ContentControlDate"
        Me.AdxRibbonButton171.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton171.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonButton172
        Me.AdxRibbonButton172.Caption = "Last X Trading Days"
        Me.AdxRibbonButton172.Id = "adxRibbonButton_5002f050e9194209a0dda6d2dac86cbf"
        Me.AdxRibbonButton172.ImageMso = "ContentControlDate"
        Me.AdxRibbonButton172.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton172.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonSplitButton20
        Me.AdxRibbonSplitButton20.Caption = "Custom Dates"
        Me.AdxRibbonSplitButton20.Controls.Add(Me.AdxRibbonMenu19)
        Me.AdxRibbonSplitButton20.Id = "adxRibbonSplitButton_e850c76f2a3b4f908d0d69fedf4f8953"
        Me.AdxRibbonSplitButton20.ImageMso = "ViewAppointmentInCalendar"
        Me.AdxRibbonSplitButton20.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonSplitButton20.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonSplitButton20.Size = CType(1,AddinExpress.MSO.ADXRibbonXControlSize)
        'AdxRibbonMenu19
        Me.AdxRibbonMenu19.Caption = "AdxRibbonMenu19"
        Me.AdxRibbonMenu19.Controls.Add(Me.NorriRiaHistoricalAdxRibbonButton)
        Me.AdxRibbonMenu19.Controls.Add(Me.bt_barchart_historical_data)
        Me.AdxRibbonMenu19.Controls.Add(Me.AdxRibbonButton18)
        Me.AdxRibbonMenu19.Id = "adxRibbonMenu_08c5453200ef47b7a2b51c8f6b15ddcc"
        Me.AdxRibbonMenu19.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonMenu19.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonMenu19.Size = CType(1,AddinExpress.MSO.ADXRibbonXControlSize)
        'NorriRiaHistoricalAdxRibbonButton
        Me.NorriRiaHistoricalAdxRibbonButton.Caption = "NorriRia Historical Data"
        Me.NorriRiaHistoricalAdxRibbonButton.Id = "adxRibbonButton_d003b83e84d44c74af11670c1e9c8884"
        Me.NorriRiaHistoricalAdxRibbonButton.ImageMso = "FileVersionHistory"
        Me.NorriRiaHistoricalAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.NorriRiaHistoricalAdxRibbonButton.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'bt_barchart_historical_data
        Me.bt_barchart_historical_data.Caption = "Barchart Historical Data"
        Me.bt_barchart_historical_data.Id = "adxRibbonButton_bda0deaa83b84314918d6aebbceeca24"
        Me.bt_barchart_historical_data.ImageMso = "FileVersionHistory"
        Me.bt_barchart_historical_data.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.bt_barchart_historical_data.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonButton18
        Me.AdxRibbonButton18.Caption = "Quotemedia Historical Client"
        Me.AdxRibbonButton18.Id = "adxRibbonButton_07e7783e025e4493a30eceaf0fdf68fd"
        Me.AdxRibbonButton18.ImageMso = "FileVersionHistory"
        Me.AdxRibbonButton18.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton18.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonGroup10
        Me.AdxRibbonGroup10.Caption = "Stock Lists"
        Me.AdxRibbonGroup10.Controls.Add(Me.AdxRibbonSplitButton9)
        Me.AdxRibbonGroup10.Id = "adxRibbonGroup_8f5a8b68ceff43a19227b667194de141"
        Me.AdxRibbonGroup10.ImageMso = "BulletListDefault"
        Me.AdxRibbonGroup10.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonGroup10.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonSplitButton9
        Me.AdxRibbonSplitButton9.Caption = "Watchlists"
        Me.AdxRibbonSplitButton9.Controls.Add(Me.AdxRibbonMenu10)
        Me.AdxRibbonSplitButton9.Id = "adxRibbonSplitButton_df67600a63a0400b989cd64d35fc50a5"
        Me.AdxRibbonSplitButton9.ImageMso = "BulletListDefault"
        Me.AdxRibbonSplitButton9.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonSplitButton9.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonSplitButton9.Size = CType(1,AddinExpress.MSO.ADXRibbonXControlSize)
        'AdxRibbonMenu10
        Me.AdxRibbonMenu10.Caption = "AdxRibbonMenu10"
        Me.AdxRibbonMenu10.Controls.Add(Me.AdxRibbonButton10)
        Me.AdxRibbonMenu10.Controls.Add(Me.AdxRibbonButton7)
        Me.AdxRibbonMenu10.Controls.Add(Me.AdxRibbonButton244)
        Me.AdxRibbonMenu10.Controls.Add(Me.AdxRibbonButton9)
        Me.AdxRibbonMenu10.Id = "adxRibbonMenu_dc604a7a03984a6f9fca8006adb96680"
        Me.AdxRibbonMenu10.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonMenu10.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonMenu10.Size = CType(1,AddinExpress.MSO.ADXRibbonXControlSize)
        'AdxRibbonButton10
        Me.AdxRibbonButton10.Caption = "My Lists"
        Me.AdxRibbonButton10.Id = "adxRibbonButton_81066bae91384f91978f43a9b789c8e1"
        Me.AdxRibbonButton10.ImageMso = "SmartArtAddBullet"
        Me.AdxRibbonButton10.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton10.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonButton7
        Me.AdxRibbonButton7.Caption = "Useful Lists"
        Me.AdxRibbonButton7.Id = "adxRibbonButton_3d0ab26873f14614b41b0060460870a7"
        Me.AdxRibbonButton7.ImageMso = "TextFromFileInsert"
        Me.AdxRibbonButton7.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton7.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonButton244
        Me.AdxRibbonButton244.Caption = "My Screens"
        Me.AdxRibbonButton244.Id = "adxRibbonButton_d2a84e8f557f44d1ac303d4fae4a0dfe"
        Me.AdxRibbonButton244.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton244.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton244.Visible = false
        'AdxRibbonButton9
        Me.AdxRibbonButton9.Caption = "Market Movers"
        Me.AdxRibbonButton9.Id = "adxRibbonButton_9e67c4233abb416d8fc4d141c5ba0aa8"
        Me.AdxRibbonButton9.ImageMso = "DataGraphicIconSet"
        Me.AdxRibbonButton9.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton9.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonGroup3
        Me.AdxRibbonGroup3.Controls.Add(Me.AdxRibbonButtonGroup1)
        Me.AdxRibbonGroup3.Id = "adxRibbonGroup_18c246c8d6e14874978234ea28698871"
        Me.AdxRibbonGroup3.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonGroup3.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonGroup3.Visible = false
        'AdxRibbonButtonGroup1
        Me.AdxRibbonButtonGroup1.Id = "adxRibbonButtonGroup_f8d7329e3896477386e843686f3b9836"
        Me.AdxRibbonButtonGroup1.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonGroup13
        Me.AdxRibbonGroup13.AutoScale = true
        Me.AdxRibbonGroup13.Caption = "Popular Functions"
        Me.AdxRibbonGroup13.Controls.Add(Me.AdxRibbonSplitButton30)
        Me.AdxRibbonGroup13.Controls.Add(Me.AdxRibbonSplitButton31)
        Me.AdxRibbonGroup13.Controls.Add(Me.AdxRibbonSplitButton32)
        Me.AdxRibbonGroup13.Controls.Add(Me.AdxRibbonSplitButton33)
        Me.AdxRibbonGroup13.Controls.Add(Me.AdxRibbonSplitButton34)
        Me.AdxRibbonGroup13.Controls.Add(Me.AdxRibbonSplitButton35)
        Me.AdxRibbonGroup13.Controls.Add(Me.AdxRibbonSplitButton36)
        Me.AdxRibbonGroup13.Controls.Add(Me.AdxRibbonSplitButton37)
        Me.AdxRibbonGroup13.Controls.Add(Me.AdxRibbonSplitButton41)
        Me.AdxRibbonGroup13.Id = "adxRibbonGroup_0cc9d967e63f4a48a9463b8cbfb8f086"
        Me.AdxRibbonGroup13.ImageMso = "FormulaEvaluate"
        Me.AdxRibbonGroup13.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonGroup13.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonSplitButton30
        Me.AdxRibbonSplitButton30.Caption = "Quotes"
        Me.AdxRibbonSplitButton30.Controls.Add(Me.AdxRibbonMenu30)
        Me.AdxRibbonSplitButton30.Id = "adxRibbonSplitButton_4daa4e3a7f244793b470f5d04febdd2b"
        Me.AdxRibbonSplitButton30.ImageMso = "ShapeLightningBolt"
        Me.AdxRibbonSplitButton30.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonSplitButton30.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonSplitButton30.Size = CType(1,AddinExpress.MSO.ADXRibbonXControlSize)
        'AdxRibbonMenu30
        Me.AdxRibbonMenu30.Caption = "AdxRibbonMenu30"
        Me.AdxRibbonMenu30.Controls.Add(Me.btnPopularLastPrice)
        Me.AdxRibbonMenu30.Controls.Add(Me.btnPopularAskPrice)
        Me.AdxRibbonMenu30.Controls.Add(Me.btnPopularBidPrice)
        Me.AdxRibbonMenu30.Controls.Add(Me.btnPopularOpenPrice)
        Me.AdxRibbonMenu30.Controls.Add(Me.btnPopularChange)
        Me.AdxRibbonMenu30.Controls.Add(Me.btnPopularChangePercent)
        Me.AdxRibbonMenu30.Controls.Add(Me.btnPopularVolume)
        Me.AdxRibbonMenu30.Controls.Add(Me.btnPopularPreviouseClose)
        Me.AdxRibbonMenu30.Controls.Add(Me.btnPopularRealTimestreamingLprice)
        Me.AdxRibbonMenu30.Controls.Add(Me.btnPopularRealTimestreamingBprice)
        Me.AdxRibbonMenu30.Controls.Add(Me.btnPopularRealTimestreamingAskprice)
        Me.AdxRibbonMenu30.Controls.Add(Me.btnPopularHighPrice)
        Me.AdxRibbonMenu30.Controls.Add(Me.btnPopularLowprice)
        Me.AdxRibbonMenu30.Controls.Add(Me.btnPopularPreMarcketChange)
        Me.AdxRibbonMenu30.Controls.Add(Me.btnPopularPreMarcketChangePercent)
        Me.AdxRibbonMenu30.Controls.Add(Me.btnPopularPostMarcketChange)
        Me.AdxRibbonMenu30.Controls.Add(Me.btnPopularPostMarcketChangePercent)
        Me.AdxRibbonMenu30.Id = "adxRibbonMenu_0e3aaa4c28cc484b88e15eef5892f14e"
        Me.AdxRibbonMenu30.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonMenu30.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonMenu30.Size = CType(1,AddinExpress.MSO.ADXRibbonXControlSize)
        'btnPopularLastPrice
        Me.btnPopularLastPrice.Caption = "Last Price"
        Me.btnPopularLastPrice.Id = "adxRibbonButton_c1546b8e39e14bc89ff96c801ab3d260"
        Me.btnPopularLastPrice.ImageMso = "GroupFunctionLibrary"
        Me.btnPopularLastPrice.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPopularLastPrice.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'btnPopularAskPrice
        Me.btnPopularAskPrice.Caption = "Ask Price"
        Me.btnPopularAskPrice.Id = "adxRibbonButton_8ff217ea02ae4fc5a17cadbded4509f0"
        Me.btnPopularAskPrice.ImageMso = "GroupFunctionLibrary"
        Me.btnPopularAskPrice.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPopularAskPrice.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'btnPopularBidPrice
        Me.btnPopularBidPrice.Caption = "Bid Price"
        Me.btnPopularBidPrice.Id = "adxRibbonButton_5d24016e265b436f9efff8409167d040"
        Me.btnPopularBidPrice.ImageMso = "GroupFunctionLibrary"
        Me.btnPopularBidPrice.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPopularBidPrice.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'btnPopularOpenPrice
        Me.btnPopularOpenPrice.Caption = "Open Price"
        Me.btnPopularOpenPrice.Id = "adxRibbonButton_8966a3d6abf84776ac42db4c395d5691"
        Me.btnPopularOpenPrice.ImageMso = "GroupFunctionLibrary"
        Me.btnPopularOpenPrice.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPopularOpenPrice.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'btnPopularChange
        Me.btnPopularChange.Caption = "Change"
        Me.btnPopularChange.Id = "adxRibbonButton_939a1c260cb745498959241f50c89c44"
        Me.btnPopularChange.ImageMso = "GroupFunctionLibrary"
        Me.btnPopularChange.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPopularChange.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'btnPopularChangePercent
        Me.btnPopularChangePercent.Caption = "Change Percent"
        Me.btnPopularChangePercent.Id = "adxRibbonButton_ad1f2e6b2b2e42198c3ba3059a8f9e3e"
        Me.btnPopularChangePercent.ImageMso = "GroupFunctionLibrary"
        Me.btnPopularChangePercent.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPopularChangePercent.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'btnPopularVolume
        Me.btnPopularVolume.Caption = "Volume"
        Me.btnPopularVolume.Id = "adxRibbonButton_edd30d4ea102433a8495c5670edd56f2"
        Me.btnPopularVolume.ImageMso = "GroupFunctionLibrary"
        Me.btnPopularVolume.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPopularVolume.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'btnPopularPreviouseClose
        Me.btnPopularPreviouseClose.Caption = "Previous  Close"
        Me.btnPopularPreviouseClose.Id = "adxRibbonButton_bc7ae31df4c84611bdcb2064eff801d8"
        Me.btnPopularPreviouseClose.ImageMso = "GroupFunctionLibrary"
        Me.btnPopularPreviouseClose.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPopularPreviouseClose.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'btnPopularRealTimestreamingLprice
        Me.btnPopularRealTimestreamingLprice.Caption = "Real Time Streaming Last Price"
        Me.btnPopularRealTimestreamingLprice.Id = "adxRibbonButton_893787c8f29d407380cbbdffece86ebd"
        Me.btnPopularRealTimestreamingLprice.ImageMso = "GroupFunctionLibrary"
        Me.btnPopularRealTimestreamingLprice.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPopularRealTimestreamingLprice.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'btnPopularRealTimestreamingBprice
        Me.btnPopularRealTimestreamingBprice.Caption = "Real Time Streaming Bid Price"
        Me.btnPopularRealTimestreamingBprice.Id = "adxRibbonButton_52d2352bc3ca4816a5fc8bc8bd1705dd"
        Me.btnPopularRealTimestreamingBprice.ImageMso = "GroupFunctionLibrary"
        Me.btnPopularRealTimestreamingBprice.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPopularRealTimestreamingBprice.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'btnPopularRealTimestreamingAskprice
        Me.btnPopularRealTimestreamingAskprice.Caption = "Real Time Streaming Ask Price"
        Me.btnPopularRealTimestreamingAskprice.Id = "adxRibbonButton_52b4e15a8bc94aa693b5024d00546259"
        Me.btnPopularRealTimestreamingAskprice.ImageMso = "GroupFunctionLibrary"
        Me.btnPopularRealTimestreamingAskprice.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPopularRealTimestreamingAskprice.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'btnPopularHighPrice
        Me.btnPopularHighPrice.Caption = "High Price"
        Me.btnPopularHighPrice.Id = "adxRibbonButton_fddbbf951153421583f768604a761035"
        Me.btnPopularHighPrice.ImageMso = "GroupFunctionLibrary"
        Me.btnPopularHighPrice.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPopularHighPrice.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'btnPopularLowprice
        Me.btnPopularLowprice.Caption = "Low Price"
        Me.btnPopularLowprice.Id = "adxRibbonButton_7521832391b545af946fd1a0a6b7f694"
        Me.btnPopularLowprice.ImageMso = "GroupFunctionLibrary"
        Me.btnPopularLowprice.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPopularLowprice.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'btnPopularPreMarcketChange
        Me.btnPopularPreMarcketChange.Caption = "Pre Market Change"
        Me.btnPopularPreMarcketChange.Id = "adxRibbonButton_6f84964ae8ce4d9db59fb27580464af9"
        Me.btnPopularPreMarcketChange.ImageMso = "GroupFunctionLibrary"
        Me.btnPopularPreMarcketChange.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPopularPreMarcketChange.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'btnPopularPreMarcketChangePercent
        Me.btnPopularPreMarcketChangePercent.Caption = "Pre Market Change Percent"
        Me.btnPopularPreMarcketChangePercent.Id = "adxRibbonButton_0094a51887bd4d629ff361f9cdff26be"
        Me.btnPopularPreMarcketChangePercent.ImageMso = "GroupFunctionLibrary"
        Me.btnPopularPreMarcketChangePercent.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPopularPreMarcketChangePercent.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'btnPopularPostMarcketChange
        Me.btnPopularPostMarcketChange.Caption = "Post Market Change"
        Me.btnPopularPostMarcketChange.Id = "adxRibbonButton_8d9afecba4944fab9db59da756bce975"
        Me.btnPopularPostMarcketChange.ImageMso = "GroupFunctionLibrary"
        Me.btnPopularPostMarcketChange.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPopularPostMarcketChange.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'btnPopularPostMarcketChangePercent
        Me.btnPopularPostMarcketChangePercent.Caption = "Post Market Change Percent"
        Me.btnPopularPostMarcketChangePercent.Id = "adxRibbonButton_4626f618e2514f7cb7e32e0056b649a0"
        Me.btnPopularPostMarcketChangePercent.ImageMso = "GroupFunctionLibrary"
        Me.btnPopularPostMarcketChangePercent.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPopularPostMarcketChangePercent.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonSplitButton31
        Me.AdxRibbonSplitButton31.Caption = "Options"
        Me.AdxRibbonSplitButton31.Controls.Add(Me.AdxRibbonMenu34)
        Me.AdxRibbonSplitButton31.Id = "adxRibbonSplitButton_57a5895fed9446dcba94c545f5de4ca8"
        Me.AdxRibbonSplitButton31.ImageMso = "ChartTypeLineInsertGallery"
        Me.AdxRibbonSplitButton31.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonSplitButton31.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonSplitButton31.Size = CType(1,AddinExpress.MSO.ADXRibbonXControlSize)
        'AdxRibbonMenu34
        Me.AdxRibbonMenu34.Caption = "AdxRibbonMenu34"
        Me.AdxRibbonMenu34.Controls.Add(Me.btnOptionOptionSymbol)
        Me.AdxRibbonMenu34.Controls.Add(Me.btnOptionLastPrice)
        Me.AdxRibbonMenu34.Controls.Add(Me.btnOptionBidPrice)
        Me.AdxRibbonMenu34.Controls.Add(Me.btnOptionAskPrice)
        Me.AdxRibbonMenu34.Controls.Add(Me.AdxRibbonButton_AskSize)
        Me.AdxRibbonMenu34.Controls.Add(Me.AdxRibbonButton_BidSize)
        Me.AdxRibbonMenu34.Controls.Add(Me.btnOptionOpenPrice)
        Me.AdxRibbonMenu34.Controls.Add(Me.btnOptionChange)
        Me.AdxRibbonMenu34.Controls.Add(Me.btnOptionChangePercent)
        Me.AdxRibbonMenu34.Controls.Add(Me.btnOptionVolume)
        Me.AdxRibbonMenu34.Controls.Add(Me.btnOptionPreviouseClose)
        Me.AdxRibbonMenu34.Controls.Add(Me.btnOptionLowPrice)
        Me.AdxRibbonMenu34.Controls.Add(Me.btnOptionHighPrice)
        Me.AdxRibbonMenu34.Controls.Add(Me.btnOptionDelta)
        Me.AdxRibbonMenu34.Controls.Add(Me.btnOptionGamma)
        Me.AdxRibbonMenu34.Controls.Add(Me.btnOptionTheta)
        Me.AdxRibbonMenu34.Controls.Add(Me.btnOptionVega)
        Me.AdxRibbonMenu34.Controls.Add(Me.btnOptionRho)
        Me.AdxRibbonMenu34.Controls.Add(Me.btnOptionImpiled)
        Me.AdxRibbonMenu34.Controls.Add(Me.AdxRibbonButtonExpirations)
        Me.AdxRibbonMenu34.Controls.Add(Me.AdxRibbonButtonExpirationNext)
        Me.AdxRibbonMenu34.Controls.Add(Me.AdxRibbonButtonStrikes)
        Me.AdxRibbonMenu34.Controls.Add(Me.AdxRibbonButtonStrikeNext)
        Me.AdxRibbonMenu34.Controls.Add(Me.AdxRibbonButton_ImpliedVolatilityPct1m)
        Me.AdxRibbonMenu34.Controls.Add(Me.AdxRibbonButton_ImpliedVolatilityPct1y)
        Me.AdxRibbonMenu34.Controls.Add(Me.AdxRibbonButton_ImpliedVolatilityRank1m)
        Me.AdxRibbonMenu34.Controls.Add(Me.AdxRibbonButton_ImpliedVolatilityRank1y)
        Me.AdxRibbonMenu34.Controls.Add(Me.SplitBtnGetOptionChains)
        Me.AdxRibbonMenu34.Controls.Add(Me.AdxRibbonBtnConvertOptionSymbol)
        Me.AdxRibbonMenu34.Id = "adxRibbonMenu_91506aa3dfe04e779ec9108f82db19a6"
        Me.AdxRibbonMenu34.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonMenu34.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonMenu34.Size = CType(1,AddinExpress.MSO.ADXRibbonXControlSize)
        'btnOptionOptionSymbol
        Me.btnOptionOptionSymbol.Caption = "Option Symbol"
        Me.btnOptionOptionSymbol.Id = "adxRibbonButton_b650f9792f214dd78b9f2fc077b94552"
        Me.btnOptionOptionSymbol.ImageMso = "GroupFunctionLibrary"
        Me.btnOptionOptionSymbol.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnOptionOptionSymbol.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'btnOptionLastPrice
        Me.btnOptionLastPrice.Caption = "Last Price"
        Me.btnOptionLastPrice.Id = "adxRibbonButton_460d29a438474e4c870ae65a1eec9deb"
        Me.btnOptionLastPrice.ImageMso = "GroupFunctionLibrary"
        Me.btnOptionLastPrice.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnOptionLastPrice.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'btnOptionBidPrice
        Me.btnOptionBidPrice.Caption = "Bid Price"
        Me.btnOptionBidPrice.Id = "adxRibbonButton_52c6eba4d77746a98572cb0b4fdf0ca3"
        Me.btnOptionBidPrice.ImageMso = "GroupFunctionLibrary"
        Me.btnOptionBidPrice.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnOptionBidPrice.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'btnOptionAskPrice
        Me.btnOptionAskPrice.Caption = "Ask Price"
        Me.btnOptionAskPrice.Id = "adxRibbonButton_1b5cc548866e485f9e1aa6d2dc378226"
        Me.btnOptionAskPrice.ImageMso = "GroupFunctionLibrary"
        Me.btnOptionAskPrice.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnOptionAskPrice.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonButton_AskSize
        Me.AdxRibbonButton_AskSize.Caption = "Ask Size"
        Me.AdxRibbonButton_AskSize.Id = "adxRibbonButton_9371f8421444473497c089854c60a24a"
        Me.AdxRibbonButton_AskSize.ImageMso = "GroupFunctionLibrary"
        Me.AdxRibbonButton_AskSize.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton_AskSize.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton_AskSize.Visible = false
        'AdxRibbonButton_BidSize
        Me.AdxRibbonButton_BidSize.Caption = "Bid Size"
        Me.AdxRibbonButton_BidSize.Id = "adxRibbonButton_8c9dad40988840579ec639ea39384855"
        Me.AdxRibbonButton_BidSize.ImageMso = "GroupFunctionLibrary"
        Me.AdxRibbonButton_BidSize.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton_BidSize.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton_BidSize.Visible = false
        'btnOptionOpenPrice
        Me.btnOptionOpenPrice.Caption = "Open Price"
        Me.btnOptionOpenPrice.Id = "adxRibbonButton_78bd2c70a83b4ffbafb79ee14561e9fa"
        Me.btnOptionOpenPrice.ImageMso = "GroupFunctionLibrary"
        Me.btnOptionOpenPrice.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnOptionOpenPrice.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'btnOptionChange
        Me.btnOptionChange.Caption = "Change"
        Me.btnOptionChange.Id = "adxRibbonButton_cc207e1414114a16b2c67f2985cde878"
        Me.btnOptionChange.ImageMso = "GroupFunctionLibrary"
        Me.btnOptionChange.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnOptionChange.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'btnOptionChangePercent
        Me.btnOptionChangePercent.Caption = "Change Percent"
        Me.btnOptionChangePercent.Id = "adxRibbonButton_f75d39390a3645d497caded30eb930ff"
        Me.btnOptionChangePercent.ImageMso = "GroupFunctionLibrary"
        Me.btnOptionChangePercent.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnOptionChangePercent.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'btnOptionVolume
        Me.btnOptionVolume.Caption = "Volume"
        Me.btnOptionVolume.Id = "adxRibbonButton_7277b02f96be434eae49f2c4f30aeb7c"
        Me.btnOptionVolume.ImageMso = "GroupFunctionLibrary"
        Me.btnOptionVolume.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnOptionVolume.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'btnOptionPreviouseClose
        Me.btnOptionPreviouseClose.Caption = "Previous Close"
        Me.btnOptionPreviouseClose.Id = "adxRibbonButton_7085e478f4a7464aa37ed1e166510429"
        Me.btnOptionPreviouseClose.ImageMso = "GroupFunctionLibrary"
        Me.btnOptionPreviouseClose.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnOptionPreviouseClose.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'btnOptionLowPrice
        Me.btnOptionLowPrice.Caption = "Low Price"
        Me.btnOptionLowPrice.Id = "adxRibbonButton_eabadd1ea70e42b69b06326e056457a4"
        Me.btnOptionLowPrice.ImageMso = "GroupFunctionLibrary"
        Me.btnOptionLowPrice.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnOptionLowPrice.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'btnOptionHighPrice
        Me.btnOptionHighPrice.Caption = "High Price"
        Me.btnOptionHighPrice.Id = "adxRibbonButton_a6a66427e4e3472f80606571a71d8fc2"
        Me.btnOptionHighPrice.ImageMso = "GroupFunctionLibrary"
        Me.btnOptionHighPrice.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnOptionHighPrice.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'btnOptionDelta
        Me.btnOptionDelta.Caption = "Delta"
        Me.btnOptionDelta.Id = "adxRibbonButton_a29a85881fb74279b6c1c8091ff9e409"
        Me.btnOptionDelta.ImageMso = "GroupFunctionLibrary"
        Me.btnOptionDelta.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnOptionDelta.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'btnOptionGamma
        Me.btnOptionGamma.Caption = "Gamma"
        Me.btnOptionGamma.Id = "adxRibbonButton_4a67abd78d044e2bbde3105330cf689a"
        Me.btnOptionGamma.ImageMso = "GroupFunctionLibrary"
        Me.btnOptionGamma.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnOptionGamma.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'btnOptionTheta
        Me.btnOptionTheta.Caption = "Theta"
        Me.btnOptionTheta.Id = "adxRibbonButton_5fe0964074584e71a81370108108e450"
        Me.btnOptionTheta.ImageMso = "GroupFunctionLibrary"
        Me.btnOptionTheta.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnOptionTheta.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'btnOptionVega
        Me.btnOptionVega.Caption = "Vega"
        Me.btnOptionVega.Id = "adxRibbonButton_d9a1e6e6248d40e69c375882194ab393"
        Me.btnOptionVega.ImageMso = "GroupFunctionLibrary"
        Me.btnOptionVega.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnOptionVega.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'btnOptionRho
        Me.btnOptionRho.Caption = "Rho"
        Me.btnOptionRho.Id = "adxRibbonButton_e50d69831d164f0b80b482dc1b5d00cd"
        Me.btnOptionRho.ImageMso = "GroupFunctionLibrary"
        Me.btnOptionRho.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnOptionRho.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'btnOptionImpiled
        Me.btnOptionImpiled.Caption = "Implied Volatility"
        Me.btnOptionImpiled.Id = "adxRibbonButton_3aa381ee610b488c8e07825e9e3ded52"
        Me.btnOptionImpiled.ImageMso = "GroupFunctionLibrary"
        Me.btnOptionImpiled.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnOptionImpiled.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonButtonExpirations
        Me.AdxRibbonButtonExpirations.Caption = "Expirations"
        Me.AdxRibbonButtonExpirations.Id = "adxRibbonButton_ac6d4eb374494f95bf41da359c689590"
        Me.AdxRibbonButtonExpirations.ImageMso = "GroupFunctionLibrary"
        Me.AdxRibbonButtonExpirations.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonExpirations.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonButtonExpirationNext
        Me.AdxRibbonButtonExpirationNext.Caption = "ExpirationNext"
        Me.AdxRibbonButtonExpirationNext.Id = "adxRibbonButton_b88af4983e9349aab2de29b2bba212d6"
        Me.AdxRibbonButtonExpirationNext.ImageMso = "GroupFunctionLibrary"
        Me.AdxRibbonButtonExpirationNext.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonExpirationNext.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonButtonStrikes
        Me.AdxRibbonButtonStrikes.Caption = "Strikes"
        Me.AdxRibbonButtonStrikes.Id = "adxRibbonButton_4dc38c690e4444beba27acccbd0504c0"
        Me.AdxRibbonButtonStrikes.ImageMso = "GroupFunctionLibrary"
        Me.AdxRibbonButtonStrikes.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonStrikes.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonButtonStrikeNext
        Me.AdxRibbonButtonStrikeNext.Caption = "StrikeNext"
        Me.AdxRibbonButtonStrikeNext.Id = "adxRibbonButton_8d24e12e9ae24b18aa8a27ad6b35a001"
        Me.AdxRibbonButtonStrikeNext.ImageMso = "GroupFunctionLibrary"
        Me.AdxRibbonButtonStrikeNext.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonStrikeNext.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonButton_ImpliedVolatilityPct1m
        Me.AdxRibbonButton_ImpliedVolatilityPct1m.Caption = "ImpliedVolatilityPct1m"
        Me.AdxRibbonButton_ImpliedVolatilityPct1m.Id = "adxRibbonButton_2707cb9dbc6d4c9484cf0cc860ed2a60"
        Me.AdxRibbonButton_ImpliedVolatilityPct1m.ImageMso = "GroupFunctionLibrary"
        Me.AdxRibbonButton_ImpliedVolatilityPct1m.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton_ImpliedVolatilityPct1m.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonButton_ImpliedVolatilityPct1y
        Me.AdxRibbonButton_ImpliedVolatilityPct1y.Caption = "ImpliedVolatilityPct1y"
        Me.AdxRibbonButton_ImpliedVolatilityPct1y.Id = "adxRibbonButton_f0306d8881504e7d9c29cb7f77437741"
        Me.AdxRibbonButton_ImpliedVolatilityPct1y.ImageMso = "GroupFunctionLibrary"
        Me.AdxRibbonButton_ImpliedVolatilityPct1y.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton_ImpliedVolatilityPct1y.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonButton_ImpliedVolatilityRank1m
        Me.AdxRibbonButton_ImpliedVolatilityRank1m.Caption = "ImpliedVolatilityRank1m"
        Me.AdxRibbonButton_ImpliedVolatilityRank1m.Id = "adxRibbonButton_3c9f117d20114ce1bdcb850a6053eacd"
        Me.AdxRibbonButton_ImpliedVolatilityRank1m.ImageMso = "GroupFunctionLibrary"
        Me.AdxRibbonButton_ImpliedVolatilityRank1m.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton_ImpliedVolatilityRank1m.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonButton_ImpliedVolatilityRank1y
        Me.AdxRibbonButton_ImpliedVolatilityRank1y.Caption = "ImpliedVolatilityRank1y"
        Me.AdxRibbonButton_ImpliedVolatilityRank1y.Id = "adxRibbonButton_12fd7647bda64feb9f1aff09738f7f92"
        Me.AdxRibbonButton_ImpliedVolatilityRank1y.ImageMso = "GroupFunctionLibrary"
        Me.AdxRibbonButton_ImpliedVolatilityRank1y.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton_ImpliedVolatilityRank1y.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'SplitBtnGetOptionChains
        Me.SplitBtnGetOptionChains.Caption = "Get Option Chains"
        Me.SplitBtnGetOptionChains.Controls.Add(Me.AdxRibbonMenu40)
        Me.SplitBtnGetOptionChains.Id = "adxRibbonSplitButton_4388b10cbb0544a4bcfecc08db08c0d7"
        Me.SplitBtnGetOptionChains.ImageMso = "AdpDiagramHideTable"
        Me.SplitBtnGetOptionChains.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SplitBtnGetOptionChains.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonMenu40
        Me.AdxRibbonMenu40.Caption = "AdxRibbonMenu40"
        Me.AdxRibbonMenu40.Controls.Add(Me.AdxRibbonBtbOptionChainAll)
        Me.AdxRibbonMenu40.Controls.Add(Me.AdxRibbonBtnOptionChainAtTheMoney)
        Me.AdxRibbonMenu40.Controls.Add(Me.AdxRibbonBtnOptionChainInTheMoney)
        Me.AdxRibbonMenu40.Controls.Add(Me.AdxRibbonBtnOptionChainOutOfTheMoney)
        Me.AdxRibbonMenu40.Controls.Add(Me.AdxRibbonBtnOptionChainMonthlies)
        Me.AdxRibbonMenu40.Controls.Add(Me.AdxRibbonBtnOptionChainWeeklies)
        Me.AdxRibbonMenu40.Controls.Add(Me.AdxRibbonBtnOptionChainQuarterlies)
        Me.AdxRibbonMenu40.Controls.Add(Me.AdxRibbonBtnOptionChainNearTerm)
        Me.AdxRibbonMenu40.Controls.Add(Me.AdxRibbonBtnOptionChainActive)
        Me.AdxRibbonMenu40.Controls.Add(Me.AdxRibbonBtnOptionChainStructured)
        Me.AdxRibbonMenu40.Controls.Add(Me.AdxRibbonButtonTopOptionsByOpenInterest)
        Me.AdxRibbonMenu40.Controls.Add(Me.AdxRibbonButtonTopOptionsByVolume)
        Me.AdxRibbonMenu40.Id = "adxRibbonMenu_7e8498ade416442994ecb4ea2864b894"
        Me.AdxRibbonMenu40.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonMenu40.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonBtbOptionChainAll
        Me.AdxRibbonBtbOptionChainAll.Caption = "Option Chain All"
        Me.AdxRibbonBtbOptionChainAll.Id = "adxRibbonButton_05c03432300f449b9081ffae55eea692"
        Me.AdxRibbonBtbOptionChainAll.ImageMso = "AdpDiagramHideTable"
        Me.AdxRibbonBtbOptionChainAll.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonBtbOptionChainAll.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonBtnOptionChainAtTheMoney
        Me.AdxRibbonBtnOptionChainAtTheMoney.Caption = "Option Chain At The Money"
        Me.AdxRibbonBtnOptionChainAtTheMoney.Id = "adxRibbonButton_421073a1f0234cd896053a0b03ff2a8a"
        Me.AdxRibbonBtnOptionChainAtTheMoney.ImageMso = "AdpDiagramHideTable"
        Me.AdxRibbonBtnOptionChainAtTheMoney.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonBtnOptionChainAtTheMoney.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonBtnOptionChainInTheMoney
        Me.AdxRibbonBtnOptionChainInTheMoney.Caption = "Option Chain In The Money"
        Me.AdxRibbonBtnOptionChainInTheMoney.Id = "adxRibbonButton_9bb9e1bff44742c4bf1cf0af6cd078f9"
        Me.AdxRibbonBtnOptionChainInTheMoney.ImageMso = "AdpDiagramHideTable"
        Me.AdxRibbonBtnOptionChainInTheMoney.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonBtnOptionChainInTheMoney.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonBtnOptionChainOutOfTheMoney
        Me.AdxRibbonBtnOptionChainOutOfTheMoney.Caption = "Option Chain Out Of The Money"
        Me.AdxRibbonBtnOptionChainOutOfTheMoney.Id = "adxRibbonButton_fdaa28517b524c6b8e7ad3e4e6cfb535"
        Me.AdxRibbonBtnOptionChainOutOfTheMoney.ImageMso = "AdpDiagramHideTable"
        Me.AdxRibbonBtnOptionChainOutOfTheMoney.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonBtnOptionChainOutOfTheMoney.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonBtnOptionChainMonthlies
        Me.AdxRibbonBtnOptionChainMonthlies.Caption = "Option Chain Monthlies"
        Me.AdxRibbonBtnOptionChainMonthlies.Id = "adxRibbonButton_eadbfda1082a4db991e1d7b4e0dcacfd"
        Me.AdxRibbonBtnOptionChainMonthlies.ImageMso = "AdpDiagramHideTable"
        Me.AdxRibbonBtnOptionChainMonthlies.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonBtnOptionChainMonthlies.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonBtnOptionChainWeeklies
        Me.AdxRibbonBtnOptionChainWeeklies.Caption = "Option Chain Weeklies"
        Me.AdxRibbonBtnOptionChainWeeklies.Id = "adxRibbonButton_7e10d68d45494216a33cb4984948dfa6"
        Me.AdxRibbonBtnOptionChainWeeklies.ImageMso = "AdpDiagramHideTable"
        Me.AdxRibbonBtnOptionChainWeeklies.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonBtnOptionChainWeeklies.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonBtnOptionChainQuarterlies
        Me.AdxRibbonBtnOptionChainQuarterlies.Caption = "Option Chain Quarterlies"
        Me.AdxRibbonBtnOptionChainQuarterlies.Id = "adxRibbonButton_b1ffe8c7c0724665adf83194a424ee6c"
        Me.AdxRibbonBtnOptionChainQuarterlies.ImageMso = "AdpDiagramHideTable"
        Me.AdxRibbonBtnOptionChainQuarterlies.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonBtnOptionChainQuarterlies.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonBtnOptionChainNearTerm
        Me.AdxRibbonBtnOptionChainNearTerm.Caption = "Option Chain Near Term"
        Me.AdxRibbonBtnOptionChainNearTerm.Id = "adxRibbonButton_e158aa827b284b08bac0d9e1d5728cde"
        Me.AdxRibbonBtnOptionChainNearTerm.ImageMso = "AdpDiagramHideTable"
        Me.AdxRibbonBtnOptionChainNearTerm.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonBtnOptionChainNearTerm.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonBtnOptionChainActive
        Me.AdxRibbonBtnOptionChainActive.Caption = "Option Chain Active"
        Me.AdxRibbonBtnOptionChainActive.Id = "adxRibbonButton_78121630528848fea77f957964da23c3"
        Me.AdxRibbonBtnOptionChainActive.ImageMso = "AdpDiagramHideTable"
        Me.AdxRibbonBtnOptionChainActive.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonBtnOptionChainActive.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonBtnOptionChainStructured
        Me.AdxRibbonBtnOptionChainStructured.Caption = "Option Chain Structured"
        Me.AdxRibbonBtnOptionChainStructured.Id = "adxRibbonButton_e50c378f53ba48f1a207583a704b818f"
        Me.AdxRibbonBtnOptionChainStructured.ImageMso = "AdpDiagramHideTable"
        Me.AdxRibbonBtnOptionChainStructured.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonBtnOptionChainStructured.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonButtonTopOptionsByOpenInterest
        Me.AdxRibbonButtonTopOptionsByOpenInterest.Caption = "Top Options By Open Interest"
        Me.AdxRibbonButtonTopOptionsByOpenInterest.Id = "adxRibbonButton_abaeb565b9664b45b2a287b239520da1"
        Me.AdxRibbonButtonTopOptionsByOpenInterest.ImageMso = "AdpDiagramHideTable"
        Me.AdxRibbonButtonTopOptionsByOpenInterest.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonTopOptionsByOpenInterest.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonButtonTopOptionsByVolume
        Me.AdxRibbonButtonTopOptionsByVolume.Caption = "Top Options By Volume"
        Me.AdxRibbonButtonTopOptionsByVolume.Id = "adxRibbonButton_f49037faeffb478ab1a23237ea8009a6"
        Me.AdxRibbonButtonTopOptionsByVolume.ImageMso = "AdpDiagramHideTable"
        Me.AdxRibbonButtonTopOptionsByVolume.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonTopOptionsByVolume.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonBtnConvertOptionSymbol
        Me.AdxRibbonBtnConvertOptionSymbol.Caption = "Convert Option Symbol"
        Me.AdxRibbonBtnConvertOptionSymbol.Controls.Add(Me.AdxRibbonMenu41)
        Me.AdxRibbonBtnConvertOptionSymbol.Id = "adxRibbonSplitButton_4c38dc4413164aecb6c1cddafc042db7"
        Me.AdxRibbonBtnConvertOptionSymbol.ImageMso = "ReplaceDialog"
        Me.AdxRibbonBtnConvertOptionSymbol.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonBtnConvertOptionSymbol.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonMenu41
        Me.AdxRibbonMenu41.Caption = "AdxRibbonMenu41"
        Me.AdxRibbonMenu41.Controls.Add(Me.AdxRibbonButton195)
        Me.AdxRibbonMenu41.Controls.Add(Me.AdxRibbonButton196)
        Me.AdxRibbonMenu41.Controls.Add(Me.AdxRibbonButton197)
        Me.AdxRibbonMenu41.Controls.Add(Me.AdxRibbonButton198)
        Me.AdxRibbonMenu41.Controls.Add(Me.AdxRibbonButton199)
        Me.AdxRibbonMenu41.Controls.Add(Me.AdxRibbonButton200)
        Me.AdxRibbonMenu41.Controls.Add(Me.AdxRibbonButton201)
        Me.AdxRibbonMenu41.Controls.Add(Me.AdxRibbonButton202)
        Me.AdxRibbonMenu41.Controls.Add(Me.AdxRibbonButton203)
        Me.AdxRibbonMenu41.Controls.Add(Me.AdxRibbonButton204)
        Me.AdxRibbonMenu41.Controls.Add(Me.AdxRibbonButton205)
        Me.AdxRibbonMenu41.Controls.Add(Me.AdxRibbonButton206)
        Me.AdxRibbonMenu41.Controls.Add(Me.AdxRibbonButton207)
        Me.AdxRibbonMenu41.Id = "adxRibbonMenu_bbd008c56aca44198ec85f6d5de5be57"
        Me.AdxRibbonMenu41.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonMenu41.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonButton195
        Me.AdxRibbonButton195.Caption = "To QuoteMedia format"
        Me.AdxRibbonButton195.Id = "adxRibbonButton_d73e30d038744607a616927764d91d27"
        Me.AdxRibbonButton195.ImageMso = "ReplaceDialog"
        Me.AdxRibbonButton195.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton195.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonButton196
        Me.AdxRibbonButton196.Caption = "To YahooFinance format"
        Me.AdxRibbonButton196.Id = "adxRibbonButton_cd94e1ec7b0d455084cf6a2d793da195"
        Me.AdxRibbonButton196.ImageMso = "ReplaceDialog"
        Me.AdxRibbonButton196.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton196.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonButton197
        Me.AdxRibbonButton197.Caption = "To CharlesShwab format"
        Me.AdxRibbonButton197.Id = "adxRibbonButton_3fc059f8169443279a4783113a76e499"
        Me.AdxRibbonButton197.ImageMso = "ReplaceDialog"
        Me.AdxRibbonButton197.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton197.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonButton198
        Me.AdxRibbonButton198.Caption = "To TradeStation format"
        Me.AdxRibbonButton198.Id = "adxRibbonButton_3236a9ee88af4c17b500677b2d1ebecb"
        Me.AdxRibbonButton198.ImageMso = "ReplaceDialog"
        Me.AdxRibbonButton198.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton198.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonButton199
        Me.AdxRibbonButton199.Caption = "To ESignal format"
        Me.AdxRibbonButton199.Id = "adxRibbonButton_99942431fa7d463d993448b23ccc3128"
        Me.AdxRibbonButton199.ImageMso = "ReplaceDialog"
        Me.AdxRibbonButton199.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton199.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonButton200
        Me.AdxRibbonButton200.Caption = "To TDAmeritrade format"
        Me.AdxRibbonButton200.Id = "adxRibbonButton_3912d3e87d0c4562b4a7ca52bb0353ea"
        Me.AdxRibbonButton200.ImageMso = "ReplaceDialog"
        Me.AdxRibbonButton200.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton200.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonButton201
        Me.AdxRibbonButton201.Caption = "To ETrade format"
        Me.AdxRibbonButton201.Id = "adxRibbonButton_ea4c95fd023a4057a089f54b9a864201"
        Me.AdxRibbonButton201.ImageMso = "ReplaceDialog"
        Me.AdxRibbonButton201.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton201.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonButton202
        Me.AdxRibbonButton202.Caption = "To Metastock format"
        Me.AdxRibbonButton202.Id = "adxRibbonButton_982a4b06fe7b44c58332ff8da7719e0d"
        Me.AdxRibbonButton202.ImageMso = "ReplaceDialog"
        Me.AdxRibbonButton202.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton202.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonButton203
        Me.AdxRibbonButton203.Caption = "To InteractiveBrokers format"
        Me.AdxRibbonButton203.Id = "adxRibbonButton_508ab8d950e347d2b039e04dd70d8b88"
        Me.AdxRibbonButton203.ImageMso = "ReplaceDialog"
        Me.AdxRibbonButton203.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton203.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonButton204
        Me.AdxRibbonButton204.Caption = "To ThinkOrSwim format"
        Me.AdxRibbonButton204.Id = "adxRibbonButton_e112c3d033224753b84f5ca0293769d8"
        Me.AdxRibbonButton204.ImageMso = "ReplaceDialog"
        Me.AdxRibbonButton204.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton204.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonButton205
        Me.AdxRibbonButton205.Caption = "To BarChart format"
        Me.AdxRibbonButton205.Id = "adxRibbonButton_ab37234de1c348eea006d5bf824e31a9"
        Me.AdxRibbonButton205.ImageMso = "ReplaceDialog"
        Me.AdxRibbonButton205.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton205.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonButton206
        Me.AdxRibbonButton206.Caption = "To Orion format"
        Me.AdxRibbonButton206.Id = "adxRibbonButton_f8c9144d14944992b36ad7a77db799fb"
        Me.AdxRibbonButton206.ImageMso = "ReplaceDialog"
        Me.AdxRibbonButton206.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton206.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonButton207
        Me.AdxRibbonButton207.Caption = "To Tradier Format"
        Me.AdxRibbonButton207.Id = "adxRibbonButton_07f3c48825f4411c9af36075f5adadff"
        Me.AdxRibbonButton207.ImageMso = "ReplaceDialog"
        Me.AdxRibbonButton207.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton207.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        'AdxRibbonSplitButton32
        Me.AdxRibbonSplitButton32.Caption = "Historical"
        Me.AdxRibbonSplitButton32.Controls.Add(Me.AdxRibbonMenu35)
        Me.AdxRibbonSplitButton32.Id = "adxRibbonSplitButton_2b629192bdce44468c28a056c9e96305"
        Me.AdxRibbonSplitButton32.ImageMso = "CopyToPersonalCalendar"
        Me.AdxRibbonSplitButton32.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonSplitButton32.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonSplitButton32.Size = CType(1,AddinExpress.MSO.ADXRibbonXControlSize)
        'AdxRibbonMenu35
        Me.AdxRibbonMenu35.Caption = "AdxRibbonMenu35"
        Me.AdxRibbonMenu35.Controls.Add(Me.btnHistoryOpenPrice)
        Me.AdxRibbonMenu35.Controls.Add(Me.btnHistoryHighPrice)
        Me.AdxRibbonMenu35.Controls.Add(Me.btnHistoryLowPrice)
        Me.AdxRibbonMenu35.Controls.Add(Me.btnHistoryClosePrice)
        Me.AdxRibbonMenu35.Controls.Add(Me.btnHistoryVolume)
        Me.AdxRibbonMenu35.Controls.Add(Me.btnHistoryPastXDayHigh)
        Me.AdxRibbonMenu35.Controls.Add(Me.btnHistoryPastXDayLow)
        Me.AdxRibbonMenu35.Controls.Add(Me.btnHistoryPastXweekHigh)
        Me.AdxRibbonMenu35.Controls.Add(Me.btnHistoryPastXweeklow)
        Me.AdxRibbonMenu35.Controls.Add(Me.btnHistoryVolumeAverage)
        Me.AdxRibbonMenu35.Controls.Add(Me.btnHistory7DayVol)
        Me.AdxRibbonMenu35.Controls.Add(Me.btnHistory30DayVol)
    End Sub
End Class
