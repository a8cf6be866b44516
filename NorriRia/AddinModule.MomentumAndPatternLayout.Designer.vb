Imports System.ComponentModel
Imports AddinExpress.MSO
Imports AddinExpress.XL
Partial Public Class AddinModule
	Inherits ADXAddinModule
#Region "Component Designer generated code"

	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponentPart5()
		'
		'AdxRibbonButton67
		'
		Me.AdxRibbonButton67.Id = "adxRibbonButton_a133befc54fa49f6969f16d0f01d58ae"
		Me.AdxRibbonButton67.ImageMso = "DiagramReverseClassic"
		Me.AdxRibbonButton67.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton67.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton68
		'
		Me.AdxRibbonButton68.Caption = "Rate of change Percentage: (price-prevPrice)/prevPrice)"
		Me.AdxRibbonButton68.Description = "ROCP"
		Me.AdxRibbonButton68.Id = "adxRibbonButton_4ffa9fdd64654ef484c7e3dc66ea16d9"
		Me.AdxRibbonButton68.ImageMso = "DiagramReverseClassic"
		Me.AdxRibbonButton68.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton68.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton69
		'
		Me.AdxRibbonButton69.Caption = "Rate of change ratio: (price/prevPrice)"
		Me.AdxRibbonButton69.Description = "ROCR"
		Me.AdxRibbonButton69.Id = "adxRibbonButton_bd334714b7a7446d928948b3b8959de3"
		Me.AdxRibbonButton69.ImageMso = "DiagramReverseClassic"
		Me.AdxRibbonButton69.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton69.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton70
		'
		Me.AdxRibbonButton70.Caption = "Rate of change ratio 100 scale: (price/prevPrice)*100"
		Me.AdxRibbonButton70.Description = "ROCR100"
		Me.AdxRibbonButton70.Id = "adxRibbonButton_01d3a7600c6c4a1dbb5f934932fc60d8"
		Me.AdxRibbonButton70.ImageMso = "DiagramReverseClassic"
		Me.AdxRibbonButton70.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton70.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton71
		'
		Me.AdxRibbonButton71.Caption = "Relative Strength Index"
		Me.AdxRibbonButton71.Description = "RSI"
		Me.AdxRibbonButton71.Id = "adxRibbonButton_7578ed1ef7454d1ea907d2849e02b0cb"
		Me.AdxRibbonButton71.ImageMso = "DiagramReverseClassic"
		Me.AdxRibbonButton71.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton71.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton72
		'
		Me.AdxRibbonButton72.Caption = "Stochastic"
		Me.AdxRibbonButton72.Description = "STOCH"
		Me.AdxRibbonButton72.Id = "adxRibbonButton_543d2c24422f451b87d56e9d93d50925"
		Me.AdxRibbonButton72.ImageMso = "DiagramReverseClassic"
		Me.AdxRibbonButton72.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton72.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton73
		'
		Me.AdxRibbonButton73.Caption = "Stochastic Fast"
		Me.AdxRibbonButton73.Description = "STOCHF"
		Me.AdxRibbonButton73.Id = "adxRibbonButton_d506dfd2a3b14a6192c63a1d8e20b39c"
		Me.AdxRibbonButton73.ImageMso = "DiagramReverseClassic"
		Me.AdxRibbonButton73.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton73.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton74
		'
		Me.AdxRibbonButton74.Caption = "Stochastic Relative Strength Index"
		Me.AdxRibbonButton74.Description = "STOCHRSI"
		Me.AdxRibbonButton74.Id = "adxRibbonButton_d2cc6d59106040d6acd418fdbc6e4202"
		Me.AdxRibbonButton74.ImageMso = "DiagramReverseClassic"
		Me.AdxRibbonButton74.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton74.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton75
		'
		Me.AdxRibbonButton75.Caption = "1-day Rate-Of-Change (ROC) of a Triple Smooth EMA"
		Me.AdxRibbonButton75.Description = "TRIX"
		Me.AdxRibbonButton75.Id = "adxRibbonButton_af379a829c70461392c071bb962d2ef2"
		Me.AdxRibbonButton75.ImageMso = "DiagramReverseClassic"
		Me.AdxRibbonButton75.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton75.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton76
		'
		Me.AdxRibbonButton76.Caption = "Ultimate Oscillator"
		Me.AdxRibbonButton76.Description = "ULTOSC"
		Me.AdxRibbonButton76.Id = "adxRibbonButton_912d99a824c940fbb6b7e68e27ed55e2"
		Me.AdxRibbonButton76.ImageMso = "DiagramReverseClassic"
		Me.AdxRibbonButton76.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton76.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton77
		'
		Me.AdxRibbonButton77.Caption = "Williams' %R"
		Me.AdxRibbonButton77.Description = "WILLR"
		Me.AdxRibbonButton77.Id = "adxRibbonButton_dd1a40cd7edc463eacf25769e6b8ca2f"
		Me.AdxRibbonButton77.ImageMso = "DiagramReverseClassic"
		Me.AdxRibbonButton77.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton77.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonSplitButton6
		'
		Me.AdxRibbonSplitButton6.Caption = "Cycle Indicators"
		Me.AdxRibbonSplitButton6.Controls.Add(Me.AdxRibbonMenu6)
		Me.AdxRibbonSplitButton6.Id = "adxRibbonSplitButton_ccd7aae5691547df969e3d48cbd2bf53"
		Me.AdxRibbonSplitButton6.ImageMso = "RecurrenceEdit"
		Me.AdxRibbonSplitButton6.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonSplitButton6.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonMenu6
		'
		Me.AdxRibbonMenu6.Caption = "AdxRibbonMenu6"
		Me.AdxRibbonMenu6.Controls.Add(Me.AdxRibbonButton78)
		Me.AdxRibbonMenu6.Controls.Add(Me.AdxRibbonButton79)
		Me.AdxRibbonMenu6.Controls.Add(Me.AdxRibbonButton80)
		Me.AdxRibbonMenu6.Controls.Add(Me.AdxRibbonButton81)
		Me.AdxRibbonMenu6.Controls.Add(Me.AdxRibbonButton82)
		Me.AdxRibbonMenu6.Id = "adxRibbonMenu_08510163a46a4c10a31db56f57e36409"
		Me.AdxRibbonMenu6.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonMenu6.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton78
		'
		Me.AdxRibbonButton78.Caption = "Hilbert Transform - Dominant Cycle Period"
		Me.AdxRibbonButton78.Description = "HT_DCPERIOD"
		Me.AdxRibbonButton78.Id = "adxRibbonButton_fe16f293f8464714a2e289b4adb6d116"
		Me.AdxRibbonButton78.ImageMso = "RecurrenceEdit"
		Me.AdxRibbonButton78.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton78.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton79
		'
		Me.AdxRibbonButton79.Caption = "Hilbert Transform - Dominant Cycle Phase"
		Me.AdxRibbonButton79.Description = "HT_DCPHASE"
		Me.AdxRibbonButton79.Id = "adxRibbonButton_09dc786585e741e2af48958c0d3d6b69"
		Me.AdxRibbonButton79.ImageMso = "RecurrenceEdit"
		Me.AdxRibbonButton79.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton79.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton80
		'
		Me.AdxRibbonButton80.Caption = "Hilbert Transform - Phasor Components"
		Me.AdxRibbonButton80.Description = "HT_PHASOR"
		Me.AdxRibbonButton80.Id = "adxRibbonButton_bc444367949b4bce98c70147f0edc344"
		Me.AdxRibbonButton80.ImageMso = "RecurrenceEdit"
		Me.AdxRibbonButton80.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton80.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton81
		'
		Me.AdxRibbonButton81.Caption = "Hilbert Transform - SineWave"
		Me.AdxRibbonButton81.Description = "HT_SINE"
		Me.AdxRibbonButton81.Id = "adxRibbonButton_ba9eb1bdb7b04c148df8b3ec7ac679b8"
		Me.AdxRibbonButton81.ImageMso = "RecurrenceEdit"
		Me.AdxRibbonButton81.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton81.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton82
		'
		Me.AdxRibbonButton82.Caption = "Hilbert Transform - Trend vs Cycle Mode"
		Me.AdxRibbonButton82.Description = "HT_TRENDMODE"
		Me.AdxRibbonButton82.Id = "adxRibbonButton_875b27feeac6457384fb5fac2e03dd2e"
		Me.AdxRibbonButton82.ImageMso = "RecurrenceEdit"
		Me.AdxRibbonButton82.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton82.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonSplitButton7
		'
		Me.AdxRibbonSplitButton7.Caption = "Volume Indicators"
		Me.AdxRibbonSplitButton7.Controls.Add(Me.AdxRibbonMenu7)
		Me.AdxRibbonSplitButton7.Id = "adxRibbonSplitButton_085a8f10c41245a281e725ce3a10a156"
		Me.AdxRibbonSplitButton7.ImageMso = "ChartAreaChart"
		Me.AdxRibbonSplitButton7.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonSplitButton7.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonMenu7
		'
		Me.AdxRibbonMenu7.Caption = "AdxRibbonMenu7"
		Me.AdxRibbonMenu7.Controls.Add(Me.AdxRibbonButton83)
		Me.AdxRibbonMenu7.Controls.Add(Me.AdxRibbonButton84)
		Me.AdxRibbonMenu7.Controls.Add(Me.AdxRibbonButton85)
		Me.AdxRibbonMenu7.Id = "adxRibbonMenu_3819e46bb5bb4883b63d332c64eb228b"
		Me.AdxRibbonMenu7.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonMenu7.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton83
		'
		Me.AdxRibbonButton83.Caption = "Chaikin A/D Line"
		Me.AdxRibbonButton83.Description = "AD"
		Me.AdxRibbonButton83.Id = "adxRibbonButton_9d5820c4e7d24ce2813deb6833799783"
		Me.AdxRibbonButton83.ImageMso = "ChartAreaChart"
		Me.AdxRibbonButton83.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton83.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton84
		'
		Me.AdxRibbonButton84.Caption = "Chaikin A/D Oscillator"
		Me.AdxRibbonButton84.Description = "ADOSC"
		Me.AdxRibbonButton84.Id = "adxRibbonButton_43adbdf8158146cca24993c4b561be0c"
		Me.AdxRibbonButton84.ImageMso = "ChartAreaChart"
		Me.AdxRibbonButton84.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton84.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton85
		'
		Me.AdxRibbonButton85.Caption = "On Balance Volume"
		Me.AdxRibbonButton85.Description = "OBV"
		Me.AdxRibbonButton85.Id = "adxRibbonButton_cc4b4bf83b7a4aac92cb507634b7d250"
		Me.AdxRibbonButton85.ImageMso = "ChartAreaChart"
		Me.AdxRibbonButton85.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton85.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonSplitButton8
		'
		Me.AdxRibbonSplitButton8.Caption = "Pattern Recognition"
		Me.AdxRibbonSplitButton8.Controls.Add(Me.AdxRibbonMenu8)
		Me.AdxRibbonSplitButton8.Id = "adxRibbonSplitButton_1354e097c7ac4bd0a32a54111a828e09"
		Me.AdxRibbonSplitButton8.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonSplitButton8.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonSplitButton8.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonMenu8
		'
		Me.AdxRibbonMenu8.Caption = "AdxRibbonMenu8"
		Me.AdxRibbonMenu8.Controls.Add(Me.AdxRibbonButton86)
		Me.AdxRibbonMenu8.Controls.Add(Me.AdxRibbonButton88)
		Me.AdxRibbonMenu8.Controls.Add(Me.AdxRibbonButton89)
		Me.AdxRibbonMenu8.Controls.Add(Me.AdxRibbonButton90)
		Me.AdxRibbonMenu8.Controls.Add(Me.AdxRibbonButton93)
		Me.AdxRibbonMenu8.Controls.Add(Me.AdxRibbonButton94)
		Me.AdxRibbonMenu8.Controls.Add(Me.AdxRibbonButton95)
		Me.AdxRibbonMenu8.Controls.Add(Me.AdxRibbonButton97)
		Me.AdxRibbonMenu8.Controls.Add(Me.AdxRibbonButton98)
		Me.AdxRibbonMenu8.Controls.Add(Me.AdxRibbonButton99)
		Me.AdxRibbonMenu8.Controls.Add(Me.AdxRibbonButton100)
		Me.AdxRibbonMenu8.Controls.Add(Me.AdxRibbonButton101)
		Me.AdxRibbonMenu8.Controls.Add(Me.AdxRibbonButton102)
		Me.AdxRibbonMenu8.Controls.Add(Me.AdxRibbonButton103)
		Me.AdxRibbonMenu8.Controls.Add(Me.AdxRibbonButton104)
		Me.AdxRibbonMenu8.Controls.Add(Me.AdxRibbonButton105)
		Me.AdxRibbonMenu8.Controls.Add(Me.AdxRibbonButton106)
		Me.AdxRibbonMenu8.Controls.Add(Me.AdxRibbonButton107)
		Me.AdxRibbonMenu8.Controls.Add(Me.AdxRibbonButton108)
		Me.AdxRibbonMenu8.Controls.Add(Me.AdxRibbonButton109)
		Me.AdxRibbonMenu8.Controls.Add(Me.AdxRibbonButton110)
		Me.AdxRibbonMenu8.Controls.Add(Me.AdxRibbonButton111)
		Me.AdxRibbonMenu8.Controls.Add(Me.AdxRibbonButton13)
		Me.AdxRibbonMenu8.Controls.Add(Me.AdxRibbonButton15)
		Me.AdxRibbonMenu8.Controls.Add(Me.AdxRibbonSplitButton2)
		Me.AdxRibbonMenu8.Id = "adxRibbonMenu_d13464a6f27c4008aaba4c32562b70e7"
		Me.AdxRibbonMenu8.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonMenu8.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton86
		'
		Me.AdxRibbonButton86.Caption = "Two Crows"
		Me.AdxRibbonButton86.Description = "CDL2CROWS"
		Me.AdxRibbonButton86.Id = "adxRibbonButton_11e085c22622401ebe672b96a688d64b"
		Me.AdxRibbonButton86.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton86.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton86.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton88
		'
		Me.AdxRibbonButton88.Caption = "Three Inside Up/Down"
		Me.AdxRibbonButton88.Description = "CDL3INSIDE"
		Me.AdxRibbonButton88.Id = "adxRibbonButton_26f84d2ca4ce422393999db315c73bb5"
		Me.AdxRibbonButton88.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton88.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton88.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton89
		'
		Me.AdxRibbonButton89.Caption = "Three-Line Strike "
		Me.AdxRibbonButton89.Description = "CDL3LINESTRIKE"
		Me.AdxRibbonButton89.Id = "adxRibbonButton_c1d4b39c4bf74fee8e44531f3fe43ebd"
		Me.AdxRibbonButton89.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton89.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton89.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton90
		'
		Me.AdxRibbonButton90.Caption = "Three Outside Up/Down"
		Me.AdxRibbonButton90.Description = "CDL3OUTSIDE"
		Me.AdxRibbonButton90.Id = "adxRibbonButton_0070f33be0444befbb3febcf30d900ed"
		Me.AdxRibbonButton90.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton90.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton90.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton93
		'
		Me.AdxRibbonButton93.Caption = "Abandoned Baby"
		Me.AdxRibbonButton93.Description = "CDLABANDONEDBABY"
		Me.AdxRibbonButton93.Id = "adxRibbonButton_d41f2c464302402289ad57b48304270f"
		Me.AdxRibbonButton93.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton93.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton93.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton94
		'
		Me.AdxRibbonButton94.Caption = "Advance Block"
		Me.AdxRibbonButton94.Description = "CDLADVANCEBLOCK"
		Me.AdxRibbonButton94.Id = "adxRibbonButton_f70f6b9e631f4182bbe175f63cb1ed3f"
		Me.AdxRibbonButton94.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton94.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton94.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton95
		'
		Me.AdxRibbonButton95.Caption = "Belt-hold"
		Me.AdxRibbonButton95.Description = "CDLBELTHOLD"
		Me.AdxRibbonButton95.Id = "adxRibbonButton_20eca7a7ad614743abbb539a761a00d3"
		Me.AdxRibbonButton95.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton95.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton95.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton97
		'
		Me.AdxRibbonButton97.Caption = "Closing Marubozu"
		Me.AdxRibbonButton97.Description = "CDLCLOSINGMARUBOZU"
		Me.AdxRibbonButton97.Id = "adxRibbonButton_b1b5169d77c245f08188732d9ab3050e"
		Me.AdxRibbonButton97.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton97.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton97.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton98
		'
		Me.AdxRibbonButton98.Caption = "Concealing Baby Swallow"
		Me.AdxRibbonButton98.Description = "CDLCONCEALBABYSWALL"
		Me.AdxRibbonButton98.Id = "adxRibbonButton_c750fb699d5b48fb9c5aca928912db07"
		Me.AdxRibbonButton98.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton98.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton98.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton99
		'
		Me.AdxRibbonButton99.Caption = "Counterattack"
		Me.AdxRibbonButton99.Description = "CDLCOUNTERATTACK"
		Me.AdxRibbonButton99.Id = "adxRibbonButton_dc4a6ce63fa64530a99e287f487960fc"
		Me.AdxRibbonButton99.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton99.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton99.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton100
		'
		Me.AdxRibbonButton100.Caption = "Dark Cloud Cover"
		Me.AdxRibbonButton100.Description = "CDLDARKCLOUDCOVER"
		Me.AdxRibbonButton100.Id = "adxRibbonButton_34939a9d7015400eac6e86f9054783fe"
		Me.AdxRibbonButton100.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton100.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton100.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton101
		'
		Me.AdxRibbonButton101.Caption = "Doji"
		Me.AdxRibbonButton101.Description = "CDLDOJI"
		Me.AdxRibbonButton101.Id = "adxRibbonButton_acb28dbe30cd4c859e7bd81f9adccef3"
		Me.AdxRibbonButton101.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton101.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton101.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton102
		'
		Me.AdxRibbonButton102.Caption = "Doji Star"
		Me.AdxRibbonButton102.Description = "CDLDOJISTAR"
		Me.AdxRibbonButton102.Id = "adxRibbonButton_dcfdd73279fd48f2999b5474ed624898"
		Me.AdxRibbonButton102.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton102.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton102.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton103
		'
		Me.AdxRibbonButton103.Caption = "Dragonfly Doji"
		Me.AdxRibbonButton103.Description = "CDLDRAGONFLYDOJI"
		Me.AdxRibbonButton103.Id = "adxRibbonButton_1a29bd747d9c4ac08d837c3c97e73ec7"
		Me.AdxRibbonButton103.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton103.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton103.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton104
		'
		Me.AdxRibbonButton104.Caption = "Engulfing Pattern"
		Me.AdxRibbonButton104.Description = "CDLENGULFING"
		Me.AdxRibbonButton104.Id = "adxRibbonButton_f254a234aac844d99030d4734b3f48ae"
		Me.AdxRibbonButton104.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton104.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton104.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton105
		'
		Me.AdxRibbonButton105.Caption = "Evening Doji Star"
		Me.AdxRibbonButton105.Description = "CDLEVENINGDOJISTAR"
		Me.AdxRibbonButton105.Id = "adxRibbonButton_375b4363d8b241fc854fb688edfcafbb"
		Me.AdxRibbonButton105.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton105.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton105.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton106
		'
		Me.AdxRibbonButton106.Caption = "Evening Star"
		Me.AdxRibbonButton106.Description = "CDLEVENINGSTAR"
		Me.AdxRibbonButton106.Id = "adxRibbonButton_799c1cbefc5f4fd6928fad3f512ee719"
		Me.AdxRibbonButton106.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton106.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton106.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton107
		'
		Me.AdxRibbonButton107.Caption = "Up/Down-gap side-by-side white lines"
		Me.AdxRibbonButton107.Description = "CDLGAPSIDESIDEWHITE"
		Me.AdxRibbonButton107.Id = "adxRibbonButton_d59ededad3df48a48c09f8747f2970ea"
		Me.AdxRibbonButton107.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton107.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton107.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton108
		'
		Me.AdxRibbonButton108.Caption = "Gravestone Doji"
		Me.AdxRibbonButton108.Description = "CDLGRAVESTONEDOJI"
		Me.AdxRibbonButton108.Id = "adxRibbonButton_0e407d3098174271882ce5a92b969240"
		Me.AdxRibbonButton108.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton108.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton108.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton109
		'
		Me.AdxRibbonButton109.Caption = "Hammer"
		Me.AdxRibbonButton109.Description = "CDLHAMMER"
		Me.AdxRibbonButton109.Id = "adxRibbonButton_94feab6ef4844fc4841e4b24a15b00c5"
		Me.AdxRibbonButton109.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton109.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton109.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton110
		'
		Me.AdxRibbonButton110.Caption = "Hanging Man"
		Me.AdxRibbonButton110.Description = "CDLHANGINGMAN"
		Me.AdxRibbonButton110.Id = "adxRibbonButton_23f88596d72242acb73ea6667ef49f9d"
		Me.AdxRibbonButton110.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton110.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton110.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton111
		'
		Me.AdxRibbonButton111.Caption = "Harami Pattern"
		Me.AdxRibbonButton111.Description = "CDLHARAMI"
		Me.AdxRibbonButton111.Id = "adxRibbonButton_7bcaf6d40e3745f8aa4538f518a37a2e"
		Me.AdxRibbonButton111.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton111.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton111.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton13
		'
		Me.AdxRibbonButton13.Caption = "Run Indicator Groups"
		Me.AdxRibbonButton13.Id = "adxRibbonButton_6c2c24ca41c14a9d9671dacc82f844ae"
		Me.AdxRibbonButton13.ImageMso = "RegionLayoutMenu"
		Me.AdxRibbonButton13.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton13.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton15
		'
		Me.AdxRibbonButton15.Caption = "Pattern Scan"
		Me.AdxRibbonButton15.Id = "adxRibbonButton_762ba98ba8be4560987b977fbf8574bb"
		Me.AdxRibbonButton15.ImageMso = "FilePrintPreview"
		Me.AdxRibbonButton15.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton15.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		Me.AdxRibbonButton15.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
		'
		'AdxRibbonSplitButton2
		'
		Me.AdxRibbonSplitButton2.Caption = "More..."
		Me.AdxRibbonSplitButton2.Controls.Add(Me.AdxRibbonMenu2)
		Me.AdxRibbonSplitButton2.Id = "adxRibbonSplitButton_27e1a3bccff74c2ab243c44a8970a7c2"
		Me.AdxRibbonSplitButton2.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonSplitButton2.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonMenu2
		'
		Me.AdxRibbonMenu2.Caption = "AdxRibbonMenu2"
		Me.AdxRibbonMenu2.Controls.Add(Me.AdxRibbonButton112)
		Me.AdxRibbonMenu2.Controls.Add(Me.AdxRibbonButton113)
		Me.AdxRibbonMenu2.Controls.Add(Me.AdxRibbonButton114)
		Me.AdxRibbonMenu2.Controls.Add(Me.AdxRibbonButton115)
		Me.AdxRibbonMenu2.Controls.Add(Me.AdxRibbonButton116)
		Me.AdxRibbonMenu2.Controls.Add(Me.AdxRibbonButton117)
		Me.AdxRibbonMenu2.Controls.Add(Me.AdxRibbonButton118)
		Me.AdxRibbonMenu2.Controls.Add(Me.AdxRibbonButton119)
		Me.AdxRibbonMenu2.Controls.Add(Me.AdxRibbonButton120)
		Me.AdxRibbonMenu2.Controls.Add(Me.AdxRibbonButton121)
		Me.AdxRibbonMenu2.Controls.Add(Me.AdxRibbonButton122)
		Me.AdxRibbonMenu2.Controls.Add(Me.AdxRibbonButton123)
		Me.AdxRibbonMenu2.Controls.Add(Me.AdxRibbonButton124)
		Me.AdxRibbonMenu2.Controls.Add(Me.AdxRibbonButton125)
		Me.AdxRibbonMenu2.Controls.Add(Me.AdxRibbonButton126)
		Me.AdxRibbonMenu2.Controls.Add(Me.AdxRibbonButton127)
		Me.AdxRibbonMenu2.Controls.Add(Me.AdxRibbonButton128)
		Me.AdxRibbonMenu2.Controls.Add(Me.AdxRibbonButton129)
		Me.AdxRibbonMenu2.Controls.Add(Me.AdxRibbonButton130)
		Me.AdxRibbonMenu2.Controls.Add(Me.AdxRibbonButton131)
		Me.AdxRibbonMenu2.Controls.Add(Me.AdxRibbonButton132)
		Me.AdxRibbonMenu2.Controls.Add(Me.AdxRibbonButton133)
		Me.AdxRibbonMenu2.Controls.Add(Me.AdxRibbonButton134)
		Me.AdxRibbonMenu2.Controls.Add(Me.AdxRibbonButton135)
		Me.AdxRibbonMenu2.Controls.Add(Me.AdxRibbonSplitButton11)
		Me.AdxRibbonMenu2.Id = "adxRibbonMenu_0a9abc585fc44f0a98dc4db341fd73e3"
		Me.AdxRibbonMenu2.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonMenu2.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton112
		'
		Me.AdxRibbonButton112.Caption = "Harami Cross Pattern"
		Me.AdxRibbonButton112.Description = "CDLHARAMICROSS"
		Me.AdxRibbonButton112.Id = "adxRibbonButton_93574096a5b049b39e906d78c7fd6cce"
		Me.AdxRibbonButton112.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton112.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton112.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton113
		'
		Me.AdxRibbonButton113.Caption = "High-Wave Candle"
		Me.AdxRibbonButton113.Description = "CDLHIGHWAVE"
		Me.AdxRibbonButton113.Id = "adxRibbonButton_b0f0f030c1cc4d9eb3ee3490451e9982"
		Me.AdxRibbonButton113.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton113.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton113.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton114
		'
		Me.AdxRibbonButton114.Caption = "Hikkake Pattern"
		Me.AdxRibbonButton114.Description = "CDLHIKKAKE"
		Me.AdxRibbonButton114.Id = "adxRibbonButton_60cf0d4736b04adcad50fe0122b10ee4"
		Me.AdxRibbonButton114.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton114.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton114.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton115
		'
		Me.AdxRibbonButton115.Caption = "Modified Hikkake Pattern"
		Me.AdxRibbonButton115.Description = "CDLHIKKAKEMOD"
		Me.AdxRibbonButton115.Id = "adxRibbonButton_a7c7b5d5d83b450da34b2b3326002039"
		Me.AdxRibbonButton115.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton115.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton115.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton116
		'
		Me.AdxRibbonButton116.Caption = "Homing Pigeon"
		Me.AdxRibbonButton116.Description = "CDLHOMINGPIGEON"
		Me.AdxRibbonButton116.Id = "adxRibbonButton_3309178b0d0249d5833a01e3330abfb6"
		Me.AdxRibbonButton116.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton116.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton116.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton117
		'
		Me.AdxRibbonButton117.Caption = "Identical Three Crows"
		Me.AdxRibbonButton117.Description = "CDLIDENTICAL3CROWS"
		Me.AdxRibbonButton117.Id = "adxRibbonButton_46cda0341a8942bfa3a8fd9388be9710"
		Me.AdxRibbonButton117.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton117.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton117.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton118
		'
		Me.AdxRibbonButton118.Caption = "In-Neck Pattern"
		Me.AdxRibbonButton118.Description = "CDLINNECK"
		Me.AdxRibbonButton118.Id = "adxRibbonButton_3a6e5f5e5d4548fb82eeb09c423866e8"
		Me.AdxRibbonButton118.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton118.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton118.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton119
		'
		Me.AdxRibbonButton119.Caption = "Inverted Hammer"
		Me.AdxRibbonButton119.Description = "CDLINVERTEDHAMMER"
		Me.AdxRibbonButton119.Id = "adxRibbonButton_c7bea8c8b35e450b943a7fd4ed362fb5"
		Me.AdxRibbonButton119.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton119.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton119.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton120
		'
		Me.AdxRibbonButton120.Caption = "Kicking"
		Me.AdxRibbonButton120.Description = "CDLKICKING"
		Me.AdxRibbonButton120.Id = "adxRibbonButton_49d53aa1b7504dde8f253892afbcb9b3"
		Me.AdxRibbonButton120.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton120.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton120.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton121
		'
		Me.AdxRibbonButton121.Caption = "Kicking - bull/bear determined by the longer marubozu"
		Me.AdxRibbonButton121.Description = "CDLKICKINGBYLENGTH"
		Me.AdxRibbonButton121.Id = "adxRibbonButton_0ce2f4eac6fe40aaa12acb38fca8ca61"
		Me.AdxRibbonButton121.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton121.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton121.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton122
		'
		Me.AdxRibbonButton122.Caption = "Ladder Bottom"
		Me.AdxRibbonButton122.Description = "CDLLADDERBOTTOM"
		Me.AdxRibbonButton122.Id = "adxRibbonButton_b4345b1e0677430b846194c5764ed4af"
		Me.AdxRibbonButton122.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton122.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton122.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton123
		'
		Me.AdxRibbonButton123.Caption = "Long Legged Doji"
		Me.AdxRibbonButton123.Description = "CDLLONGLEGGEDDOJI"
		Me.AdxRibbonButton123.Id = "adxRibbonButton_3dcb90e04ac6451b8d814e0112c18ce5"
		Me.AdxRibbonButton123.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton123.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton123.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton124
		'
		Me.AdxRibbonButton124.Caption = "Long Line Candle"
		Me.AdxRibbonButton124.Description = "CDLLONGLINE"
		Me.AdxRibbonButton124.Id = "adxRibbonButton_0ccbbad328b1492a8c7c74d302bba017"
		Me.AdxRibbonButton124.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton124.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton124.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton125
		'
		Me.AdxRibbonButton125.Caption = "Marubozu"
		Me.AdxRibbonButton125.Description = "CDLMARUBOZU"
		Me.AdxRibbonButton125.Id = "adxRibbonButton_8a3df6ff0b254779ab2ed41bc352a190"
		Me.AdxRibbonButton125.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton125.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton125.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton126
		'
		Me.AdxRibbonButton126.Caption = "Matching Low"
		Me.AdxRibbonButton126.Description = "CDLMATCHINGLOW"
		Me.AdxRibbonButton126.Id = "adxRibbonButton_45c355c07088469bb6c34728e0ccebc7"
		Me.AdxRibbonButton126.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton126.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton126.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton127
		'
		Me.AdxRibbonButton127.Caption = "Mat Hold"
		Me.AdxRibbonButton127.Description = "CDLMATHOLD"
		Me.AdxRibbonButton127.Id = "adxRibbonButton_55b2904cfb3e4eaa9d3cb15ed668a7a8"
		Me.AdxRibbonButton127.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton127.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton127.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton128
		'
		Me.AdxRibbonButton128.Caption = "Morning Doji Star"
		Me.AdxRibbonButton128.Description = "CDLMORNINGDOJISTAR"
		Me.AdxRibbonButton128.Id = "adxRibbonButton_3ce4e0e4a265439eac8e62c992dea399"
		Me.AdxRibbonButton128.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton128.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton128.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton129
		'
		Me.AdxRibbonButton129.Caption = "Morning Star"
		Me.AdxRibbonButton129.Description = "CDLMORNINGSTAR"
		Me.AdxRibbonButton129.Id = "adxRibbonButton_3dc2bc1123594e03a3942dfe261e4ea8"
		Me.AdxRibbonButton129.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton129.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton129.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton130
		'
		Me.AdxRibbonButton130.Caption = "On-Neck Pattern"
		Me.AdxRibbonButton130.Description = "CDLONNECK"
		Me.AdxRibbonButton130.Id = "adxRibbonButton_447afbdf49fb4bc88a949bc2e75d8fed"
		Me.AdxRibbonButton130.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton130.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton130.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton131
		'
		Me.AdxRibbonButton131.Caption = "Piercing Pattern"
		Me.AdxRibbonButton131.Description = "CDLPIERCING"
		Me.AdxRibbonButton131.Id = "adxRibbonButton_6e4e107da9324073a0e4f751658abf7f"
		Me.AdxRibbonButton131.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton131.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton131.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton132
		'
		Me.AdxRibbonButton132.Caption = "Rickshaw Man"
		Me.AdxRibbonButton132.Description = "CDLRICKSHAWMAN"
		Me.AdxRibbonButton132.Id = "adxRibbonButton_e4e2a996c6834af39e6a85f0aa03a856"
		Me.AdxRibbonButton132.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton132.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton132.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton133
		'
		Me.AdxRibbonButton133.Caption = "Rising/Falling Three Methods"
		Me.AdxRibbonButton133.Description = "CDLRISEFALL3METHODS"
		Me.AdxRibbonButton133.Id = "adxRibbonButton_c163bddfaf1446ba838b56062ccde7e0"
		Me.AdxRibbonButton133.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton133.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton133.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton134
		'
		Me.AdxRibbonButton134.Caption = "Separating Lines"
		Me.AdxRibbonButton134.Description = "CDLSEPARATINGLINES"
		Me.AdxRibbonButton134.Id = "adxRibbonButton_5f8c51f5c43346129b84cac68e53086b"
		Me.AdxRibbonButton134.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton134.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton134.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton135
		'
		Me.AdxRibbonButton135.Caption = "Shooting Star"
		Me.AdxRibbonButton135.Description = "CDLSHOOTINGSTAR"
		Me.AdxRibbonButton135.Id = "adxRibbonButton_2c810fff0b7c4669bafb0b7b5be096a8"
		Me.AdxRibbonButton135.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton135.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton135.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonSplitButton11
		'
		Me.AdxRibbonSplitButton11.Caption = "Even More..."
		Me.AdxRibbonSplitButton11.Controls.Add(Me.AdxRibbonMenu11)
		Me.AdxRibbonSplitButton11.Id = "adxRibbonSplitButton_3107f54d2e644b2497432965d6bf27cd"
		Me.AdxRibbonSplitButton11.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonSplitButton11.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonMenu11
		'
		Me.AdxRibbonMenu11.Caption = "AdxRibbonMenu11"
		Me.AdxRibbonMenu11.Controls.Add(Me.AdxRibbonButton136)
		Me.AdxRibbonMenu11.Controls.Add(Me.AdxRibbonButton137)
		Me.AdxRibbonMenu11.Controls.Add(Me.AdxRibbonButton138)
		Me.AdxRibbonMenu11.Controls.Add(Me.AdxRibbonButton139)
		Me.AdxRibbonMenu11.Controls.Add(Me.AdxRibbonButton140)
		Me.AdxRibbonMenu11.Controls.Add(Me.AdxRibbonButton141)
		Me.AdxRibbonMenu11.Controls.Add(Me.AdxRibbonButton142)
		Me.AdxRibbonMenu11.Controls.Add(Me.AdxRibbonButton143)
		Me.AdxRibbonMenu11.Controls.Add(Me.AdxRibbonButton144)
		Me.AdxRibbonMenu11.Controls.Add(Me.AdxRibbonButton145)
		Me.AdxRibbonMenu11.Controls.Add(Me.AdxRibbonButton146)
		Me.AdxRibbonMenu11.Id = "adxRibbonMenu_4f08e032c4b140c4a0e8cfe5fc46b5c9"
		Me.AdxRibbonMenu11.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonMenu11.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton136
		'
		Me.AdxRibbonButton136.Caption = "Short Line Candle"
		Me.AdxRibbonButton136.Description = "CDLSHORTLINE"
		Me.AdxRibbonButton136.Id = "adxRibbonButton_918ca498d4b04d8fa2117dbea9185605"
		Me.AdxRibbonButton136.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton136.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton136.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton137
		'
		Me.AdxRibbonButton137.Caption = "Spinning Top"
		Me.AdxRibbonButton137.Description = "CDLSPINNINGTOP"
		Me.AdxRibbonButton137.Id = "adxRibbonButton_0a68d9e38bcf4c01893b0dc9faf47eb7"
		Me.AdxRibbonButton137.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton137.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton137.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton138
		'
		Me.AdxRibbonButton138.Caption = "Stalled Pattern"
		Me.AdxRibbonButton138.Description = "CDLSTALLEDPATTERN"
		Me.AdxRibbonButton138.Id = "adxRibbonButton_13a5d29fc1f4442b9c7e7f5bbf9b0f12"
		Me.AdxRibbonButton138.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton138.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton138.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton139
		'
		Me.AdxRibbonButton139.Caption = "Stick Sandwich"
		Me.AdxRibbonButton139.Description = "CDLSTICKSANDWICH"
		Me.AdxRibbonButton139.Id = "adxRibbonButton_2dd570934af24d1ba6301c94a390fe0e"
		Me.AdxRibbonButton139.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton139.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton139.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton140
		'
		Me.AdxRibbonButton140.Caption = "Takuri (Dragonfly Doji with very long lower shadow)"
		Me.AdxRibbonButton140.Description = "CDLTAKURI"
		Me.AdxRibbonButton140.Id = "adxRibbonButton_b1e5ea7fa53f46d0b1efad7293184f8e"
		Me.AdxRibbonButton140.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton140.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton140.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton141
		'
		Me.AdxRibbonButton141.Caption = "Tasuki Gap"
		Me.AdxRibbonButton141.Description = "CDLTASUKIGAP"
		Me.AdxRibbonButton141.Id = "adxRibbonButton_9bf81713290944e59c6e11ebcca5df28"
		Me.AdxRibbonButton141.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton141.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton141.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton142
		'
		Me.AdxRibbonButton142.Caption = "Thrusting Pattern"
		Me.AdxRibbonButton142.Description = "CDLTHRUSTING"
		Me.AdxRibbonButton142.Id = "adxRibbonButton_25d71a158d7e42eaacb3f251aaffb1a7"
		Me.AdxRibbonButton142.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton142.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton142.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton143
		'
		Me.AdxRibbonButton143.Caption = "Tristar Pattern"
		Me.AdxRibbonButton143.Description = "CDLTRISTAR"
		Me.AdxRibbonButton143.Id = "adxRibbonButton_7ed21f0b837d48198df8608974423ccd"
		Me.AdxRibbonButton143.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton143.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton143.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton144
		'
		Me.AdxRibbonButton144.Caption = "Unique 3 River"
		Me.AdxRibbonButton144.Description = "CDLUNIQUE3RIVER"
		Me.AdxRibbonButton144.Id = "adxRibbonButton_97871572ebf34054bd8305247ba439b2"
		Me.AdxRibbonButton144.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton144.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton144.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton145
		'
		Me.AdxRibbonButton145.Caption = "Upside Gap Two Crows"
		Me.AdxRibbonButton145.Description = "CDLUPSIDEGAP2CROWS"
		Me.AdxRibbonButton145.Id = "adxRibbonButton_39eb3a2e3e7a40e5963219c5f1923fac"
		Me.AdxRibbonButton145.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton145.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton145.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton146
		'
		Me.AdxRibbonButton146.Caption = "Upside/Downside Gap Three Methods"
		Me.AdxRibbonButton146.Description = "CDLXSIDEGAP3METHODS"
		Me.AdxRibbonButton146.Id = "adxRibbonButton_94cd829b1a22417a9e0102e54f909e2c"
		Me.AdxRibbonButton146.ImageMso = "AppointmentColorDialog"
		Me.AdxRibbonButton146.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton146.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonSplitButton1
		'
		Me.AdxRibbonSplitButton1.Caption = "Math Functions"
		Me.AdxRibbonSplitButton1.Controls.Add(Me.AdxRibbonMenu1)
		Me.AdxRibbonSplitButton1.Id = "adxRibbonSplitButton_e54003cc8475449f93ab66ac09619d23"
		Me.AdxRibbonSplitButton1.ImageMso = "SymbolInsert"
		Me.AdxRibbonSplitButton1.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonSplitButton1.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		Me.AdxRibbonSplitButton1.Visible = False
		'
		'AdxRibbonMenu1
		'
		Me.AdxRibbonMenu1.Caption = "AdxRibbonMenu1"
		Me.AdxRibbonMenu1.Controls.Add(Me.AdxRibbonButton19)
		Me.AdxRibbonMenu1.Controls.Add(Me.AdxRibbonButton20)
		Me.AdxRibbonMenu1.Controls.Add(Me.AdxRibbonButton21)
		Me.AdxRibbonMenu1.Controls.Add(Me.AdxRibbonButton22)
		Me.AdxRibbonMenu1.Controls.Add(Me.AdxRibbonButton23)
		Me.AdxRibbonMenu1.Controls.Add(Me.AdxRibbonButton24)
		Me.AdxRibbonMenu1.Controls.Add(Me.AdxRibbonButton25)
		Me.AdxRibbonMenu1.Controls.Add(Me.AdxRibbonButton26)
		Me.AdxRibbonMenu1.Controls.Add(Me.AdxRibbonButton27)
		Me.AdxRibbonMenu1.Controls.Add(Me.AdxRibbonButton28)
		Me.AdxRibbonMenu1.Controls.Add(Me.AdxRibbonButton29)
		Me.AdxRibbonMenu1.Controls.Add(Me.AdxRibbonButton30)
		Me.AdxRibbonMenu1.Controls.Add(Me.AdxRibbonButton31)
		Me.AdxRibbonMenu1.Controls.Add(Me.AdxRibbonButton32)
		Me.AdxRibbonMenu1.Controls.Add(Me.AdxRibbonButton33)
		Me.AdxRibbonMenu1.Controls.Add(Me.AdxRibbonButton34)
		Me.AdxRibbonMenu1.Controls.Add(Me.AdxRibbonButton35)
		Me.AdxRibbonMenu1.Controls.Add(Me.AdxRibbonButton36)
		Me.AdxRibbonMenu1.Controls.Add(Me.AdxRibbonButton37)
		Me.AdxRibbonMenu1.Controls.Add(Me.AdxRibbonButton38)
		Me.AdxRibbonMenu1.Controls.Add(Me.AdxRibbonButton39)
		Me.AdxRibbonMenu1.Controls.Add(Me.AdxRibbonButton40)
		Me.AdxRibbonMenu1.Controls.Add(Me.AdxRibbonButton41)
		Me.AdxRibbonMenu1.Controls.Add(Me.AdxRibbonButton42)
		Me.AdxRibbonMenu1.Controls.Add(Me.AdxRibbonButton43)
		Me.AdxRibbonMenu1.Controls.Add(Me.AdxRibbonButton44)
		Me.AdxRibbonMenu1.Id = "adxRibbonMenu_f8672291e01b42a3943361b0c36fa4c9"
		Me.AdxRibbonMenu1.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonMenu1.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton19
		'
		Me.AdxRibbonButton19.Caption = "Vector Arithmetic Add"
		Me.AdxRibbonButton19.Description = "ADD"
		Me.AdxRibbonButton19.Id = "adxRibbonButton_5ae6299f5c714793b94b219b03a6b05f"
		Me.AdxRibbonButton19.ImageMso = "SymbolInsert"
		Me.AdxRibbonButton19.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton19.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		Me.AdxRibbonButton19.SuperTip = "Vector Arithmetic Add"
		'
		'AdxRibbonButton20
		'
		Me.AdxRibbonButton20.Caption = "Vector Arithmetic Div"
		Me.AdxRibbonButton20.Description = "DIV"
		Me.AdxRibbonButton20.Id = "adxRibbonButton_b3077680966a4647b3f1a3546afdd776"
		Me.AdxRibbonButton20.ImageMso = "SymbolInsert"
		Me.AdxRibbonButton20.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton20.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		Me.AdxRibbonButton20.SuperTip = "Vector Arithmetic Div"
		'
		'AdxRibbonButton21
		'
		Me.AdxRibbonButton21.Caption = "Highest value over a specified period"
		Me.AdxRibbonButton21.Description = "MAX"
		Me.AdxRibbonButton21.Id = "adxRibbonButton_66b0c396e13e4786911dac0ac5484e32"
		Me.AdxRibbonButton21.ImageMso = "SymbolInsert"
		Me.AdxRibbonButton21.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton21.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		Me.AdxRibbonButton21.SuperTip = "Highest value over a specified period"
		'
		'AdxRibbonButton22
		'
		Me.AdxRibbonButton22.Caption = "Index of highest value over a specified period"
		Me.AdxRibbonButton22.Description = "MAXINDEX"
		Me.AdxRibbonButton22.Id = "adxRibbonButton_d0b87a7058ad40ccb92706afd8532975"
		Me.AdxRibbonButton22.ImageMso = "SymbolInsert"
		Me.AdxRibbonButton22.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton22.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		Me.AdxRibbonButton22.SuperTip = "Index of highest value over a specified period"
		'
		'AdxRibbonButton23
		'
		Me.AdxRibbonButton23.Caption = "Lowest value over a specified period"
		Me.AdxRibbonButton23.Description = "MIN"
		Me.AdxRibbonButton23.Id = "adxRibbonButton_9375231773484e599e94f30806792798"
		Me.AdxRibbonButton23.ImageMso = "SymbolInsert"
		Me.AdxRibbonButton23.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton23.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		Me.AdxRibbonButton23.SuperTip = "Lowest value over a specified period"
		'
		'AdxRibbonButton24
		'
		Me.AdxRibbonButton24.Caption = "Index of lowest value over a specified period"
		Me.AdxRibbonButton24.Description = "MININDEX"
		Me.AdxRibbonButton24.Id = "adxRibbonButton_c40f7bf93e9c492a83988f3b0de2bb39"
		Me.AdxRibbonButton24.ImageMso = "SymbolInsert"
		Me.AdxRibbonButton24.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton24.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		Me.AdxRibbonButton24.SuperTip = "Index of lowest value over a specified period"
		'
		'AdxRibbonButton25
		'
		Me.AdxRibbonButton25.Caption = "Lowest and highest values over a specified period"
		Me.AdxRibbonButton25.Description = "MINMAX"
		Me.AdxRibbonButton25.Id = "adxRibbonButton_588e44d857024c95bd0479919bd74fa4"
		Me.AdxRibbonButton25.ImageMso = "SymbolInsert"
		Me.AdxRibbonButton25.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton25.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton26
		'
		Me.AdxRibbonButton26.Caption = "Indexes of lowest and highest values over a specified period"
		Me.AdxRibbonButton26.Description = "MINMAXINDEX"
		Me.AdxRibbonButton26.Id = "adxRibbonButton_e0650073e1224a1984e651a2476bc049"
		Me.AdxRibbonButton26.ImageMso = "SymbolInsert"
		Me.AdxRibbonButton26.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton26.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton27
		'
		Me.AdxRibbonButton27.Caption = "Vector Arithmetic Mult"
		Me.AdxRibbonButton27.Description = "MULT"
		Me.AdxRibbonButton27.Id = "adxRibbonButton_d016307949084645a4c5b8980c260f14"
		Me.AdxRibbonButton27.ImageMso = "SymbolInsert"
		Me.AdxRibbonButton27.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton27.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton28
		'
		Me.AdxRibbonButton28.Caption = "Vector Arithmetic Substraction"
		Me.AdxRibbonButton28.Description = "SUB"
		Me.AdxRibbonButton28.Id = "adxRibbonButton_c72c46d8b21e4fffaeda1d06e551dd92"
		Me.AdxRibbonButton28.ImageMso = "SymbolInsert"
		Me.AdxRibbonButton28.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton28.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton29
		'
		Me.AdxRibbonButton29.Caption = "Summation"
		Me.AdxRibbonButton29.Description = "SUM"
		Me.AdxRibbonButton29.Id = "adxRibbonButton_dc022260b34a47f6846a68e403655f8e"
		Me.AdxRibbonButton29.ImageMso = "SymbolInsert"
		Me.AdxRibbonButton29.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton29.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton30
		'
		Me.AdxRibbonButton30.Caption = "Vector Trigonometric ACos"
		Me.AdxRibbonButton30.Description = "ACOS"
		Me.AdxRibbonButton30.Id = "adxRibbonButton_b0834df4940e4aba83c39bbb2e1bbf33"
		Me.AdxRibbonButton30.ImageMso = "SymbolInsert"
		Me.AdxRibbonButton30.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton30.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton31
		'
		Me.AdxRibbonButton31.Caption = "Vector Trigonometric ASin"
		Me.AdxRibbonButton31.Description = "ASIN"
		Me.AdxRibbonButton31.Id = "adxRibbonButton_d7f3c03336b44539b6b47ceeda5c1b67"
		Me.AdxRibbonButton31.ImageMso = "SymbolInsert"
		Me.AdxRibbonButton31.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton31.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton32
		'
		Me.AdxRibbonButton32.Caption = "Vector Trigonometric ATan"
		Me.AdxRibbonButton32.Description = "ATAN"
		Me.AdxRibbonButton32.Id = "adxRibbonButton_a423dfd69a6b46dba6e998de87a9098f"
		Me.AdxRibbonButton32.ImageMso = "SymbolInsert"
		Me.AdxRibbonButton32.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton32.Ribbons = AddinExpress.MSO.ADXRibbons.msrExcelWorkbook
		'
		'AdxRibbonButton33
		'
		Me.AdxRibbonButton33.Caption = "Vector Ceil"
		Me.AdxRibbonButton33.Description = "CEIL"
		Me.AdxRibbonButton33.Id = "adxRibbonButton_f9b521245ba2483e8442052fd6c79b8d"
	End Sub
#End Region

End Class
