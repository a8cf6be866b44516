Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Drawing
Imports AddinExpress.MSO
Imports AddinExpress.XL

Partial Public Class AddinModule
	Inherits AddinExpress.MSO.ADXAddinModule

	#Region " Add-in Express automatic code "

	' Required by Add-in Express - do not modify
	' the methods within this region

	<DebuggerStepThrough()> _
	Private Sub InitializeComponentPart4()

		Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(AddinModule))
		Me.AdxRibbonButton229.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton230.Caption = "To Orion format"
		Me.AdxRibbonButton230.Id = "adxRibbonButton_8ba51daa00bf450e8d00bbb7811e5ee8"
		Me.AdxRibbonButton230.ImageMso = "ReplaceDialog"
		Me.AdxRibbonButton230.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton230.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton231.Caption = "To Tradier Format"
		Me.AdxRibbonButton231.Id = "adxRibbonButton_598f5020c2aa41c7a75c622de937f918"
		Me.AdxRibbonButton231.ImageMso = "ReplaceDialog"
		Me.AdxRibbonButton231.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton231.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonSplitButton38.Caption = "Get Option Chains"
		Me.AdxRibbonSplitButton38.Controls.Add(Me.AdxRibbonMenu45)
		Me.AdxRibbonSplitButton38.Id = "adxRibbonSplitButton_5ef71ff2f7244c1b938ce889cb99148e"
		Me.AdxRibbonSplitButton38.ImageMso = "AdpDiagramHideTable"
		Me.AdxRibbonSplitButton38.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonSplitButton38.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonMenu45.Caption = "AdxRibbonMenu45"
		Me.AdxRibbonMenu45.Controls.Add(Me.AdxRibbonButton208)
		Me.AdxRibbonMenu45.Controls.Add(Me.AdxRibbonButton209)
		Me.AdxRibbonMenu45.Controls.Add(Me.AdxRibbonButton211)
		Me.AdxRibbonMenu45.Controls.Add(Me.AdxRibbonButton212)
		Me.AdxRibbonMenu45.Controls.Add(Me.AdxRibbonButton213)
		Me.AdxRibbonMenu45.Controls.Add(Me.AdxRibbonButton214)
		Me.AdxRibbonMenu45.Controls.Add(Me.AdxRibbonButton215)
		Me.AdxRibbonMenu45.Controls.Add(Me.AdxRibbonButton216)
		Me.AdxRibbonMenu45.Controls.Add(Me.AdxRibbonButton217)
		Me.AdxRibbonMenu45.Controls.Add(Me.AdxRibbonButton218)
		Me.AdxRibbonMenu45.Id = "adxRibbonMenu_67b87192de3e41e89f89456811f98a1b"
		Me.AdxRibbonMenu45.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonMenu45.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton208.Caption = "Option Chain All"
		Me.AdxRibbonButton208.Id = "adxRibbonButton_9301f7419c064bfc9039c8c42ab27542"
		Me.AdxRibbonButton208.ImageMso = "AdpDiagramHideTable"
		Me.AdxRibbonButton208.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton208.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton209.Caption = "Option Chain At The Money"
		Me.AdxRibbonButton209.Id = "adxRibbonButton_a8dbe32d1a6e4284bde240c4fb17164d"
		Me.AdxRibbonButton209.ImageMso = "AdpDiagramHideTable"
		Me.AdxRibbonButton209.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton209.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton211.Caption = "Option Chain In The Money"
		Me.AdxRibbonButton211.Id = "adxRibbonButton_47daa0bb7e014e06b2f5bd00990e62f3"
		Me.AdxRibbonButton211.ImageMso = "AdpDiagramHideTable"
		Me.AdxRibbonButton211.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton211.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton212.Caption = "Option Chain Out Of The Money"
		Me.AdxRibbonButton212.Id = "adxRibbonButton_b83d9406050442608cb5bf0fed7e09f4"
		Me.AdxRibbonButton212.ImageMso = "AdpDiagramHideTable"
		Me.AdxRibbonButton212.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton212.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton213.Caption = "Option Chain Monthlies"
		Me.AdxRibbonButton213.Id = "adxRibbonButton_82845381fdfd47e7b238ba2efb2ef57f"
		Me.AdxRibbonButton213.ImageMso = "AdpDiagramHideTable"
		Me.AdxRibbonButton213.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton213.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton214.Caption = "Option Chain Weeklies"
		Me.AdxRibbonButton214.Id = "adxRibbonButton_efbcb83a337a4127aa683df73dd109e2"
		Me.AdxRibbonButton214.ImageMso = "AdpDiagramHideTable"
		Me.AdxRibbonButton214.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton214.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton215.Caption = "Option Chain Quarterlies"
		Me.AdxRibbonButton215.Id = "adxRibbonButton_e2a68ba7f6004be8a1676d97869c9fd1"
		Me.AdxRibbonButton215.ImageMso = "AdpDiagramHideTable"
		Me.AdxRibbonButton215.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton215.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton216.Caption = "Option Chain Near Term"
		Me.AdxRibbonButton216.Id = "adxRibbonButton_268dfae6bb394cdab94da579fa003936"
		Me.AdxRibbonButton216.ImageMso = "AdpDiagramHideTable"
		Me.AdxRibbonButton216.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton216.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton217.Caption = "Option Chain Active"
		Me.AdxRibbonButton217.Id = "adxRibbonButton_75173973ace24037bc2f748995d0246a"
		Me.AdxRibbonButton217.ImageMso = "AdpDiagramHideTable"
		Me.AdxRibbonButton217.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton217.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton218.Caption = "Option Chain Structured"
		Me.AdxRibbonButton218.Id = "adxRibbonButton_2bb36561e7bb4210a3062b2447d880f2"
		Me.AdxRibbonButton218.ImageMso = "AdpDiagramHideTable"
		Me.AdxRibbonButton218.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton218.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonSplitButton41.Caption = "Trend"
		Me.AdxRibbonSplitButton41.Controls.Add(Me.AdxRibbonMenu48)
		Me.AdxRibbonSplitButton41.Id = "adxRibbonSplitButton_816fbb329d074d02bc80f0fab570c078"
		Me.AdxRibbonSplitButton41.ImageMso = "ChartTrendline"
		Me.AdxRibbonSplitButton41.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonSplitButton41.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonSplitButton41.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
		Me.AdxRibbonSplitButton41.Visible = False
		Me.AdxRibbonMenu48.Caption = "AdxRibbonMenu48"
		Me.AdxRibbonMenu48.Controls.Add(Me.AdxRibbonButton233)
		Me.AdxRibbonMenu48.Controls.Add(Me.AdxRibbonButton241)
		Me.AdxRibbonMenu48.Controls.Add(Me.AdxRibbonButton234)
		Me.AdxRibbonMenu48.Controls.Add(Me.AdxRibbonButton235)
		Me.AdxRibbonMenu48.Controls.Add(Me.AdxRibbonButton236)
		Me.AdxRibbonMenu48.Controls.Add(Me.AdxRibbonButton237)
		Me.AdxRibbonMenu48.Controls.Add(Me.AdxRibbonButton238)
		Me.AdxRibbonMenu48.Controls.Add(Me.AdxRibbonButton239)
		Me.AdxRibbonMenu48.Controls.Add(Me.AdxRibbonButton240)
		Me.AdxRibbonMenu48.Id = "adxRibbonMenu_a5bf74482b7a4761ab64278243e05319"
		Me.AdxRibbonMenu48.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonMenu48.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonMenu48.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
		Me.AdxRibbonButton233.Caption = "Trend Chart"
		Me.AdxRibbonButton233.Id = "adxRibbonButton_d34f7aca53414ab598216b87b1daeb76"
		Me.AdxRibbonButton233.ImageMso = "GroupFunctionLibrary"
		Me.AdxRibbonButton233.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton233.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton241.Caption = "Trend Last"
		Me.AdxRibbonButton241.Id = "adxRibbonButton_4ab270251a334556b823cff91bc4750d"
		Me.AdxRibbonButton241.ImageMso = "GroupFunctionLibrary"
		Me.AdxRibbonButton241.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton241.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton234.Caption = "Trend Value Max"
		Me.AdxRibbonButton234.Id = "adxRibbonButton_70b84d4ec6ed434a98ca05c58e6f8bcc"
		Me.AdxRibbonButton234.ImageMso = "GroupFunctionLibrary"
		Me.AdxRibbonButton234.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton234.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton235.Caption = "Trend Value Min"
		Me.AdxRibbonButton235.Id = "adxRibbonButton_d1d11ef32afa4cbe8b1a0730b934a3d0"
		Me.AdxRibbonButton235.ImageMso = "GroupFunctionLibrary"
		Me.AdxRibbonButton235.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton235.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton236.Caption = "Trend Status"
		Me.AdxRibbonButton236.Id = "adxRibbonButton_fbd3f6f8708d462c9a0ff1d5ba382460"
		Me.AdxRibbonButton236.ImageMso = "GroupFunctionLibrary"
		Me.AdxRibbonButton236.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton236.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton237.Caption = "Trend Snapshot"
		Me.AdxRibbonButton237.Id = "adxRibbonButton_e7e1401566c042919d70afe0ca59eca8"
		Me.AdxRibbonButton237.ImageMso = "GroupFunctionLibrary"
		Me.AdxRibbonButton237.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton237.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton238.Caption = "Trend Signal"
		Me.AdxRibbonButton238.Id = "adxRibbonButton_47fab6f9453248129738225ff1c24914"
		Me.AdxRibbonButton238.ImageMso = "GroupFunctionLibrary"
		Me.AdxRibbonButton238.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton238.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton239.Caption = "Trend Values"
		Me.AdxRibbonButton239.Id = "adxRibbonButton_d8be0731a76a469b8076269bfc0ed976"
		Me.AdxRibbonButton239.ImageMso = "GroupFunctionLibrary"
		Me.AdxRibbonButton239.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton239.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton240.Caption = "Trend Value"
		Me.AdxRibbonButton240.Id = "adxRibbonButton_e2d538e1099b4cc0bc40cb2f2fda761f"
		Me.AdxRibbonButton240.ImageMso = "GroupFunctionLibrary"
		Me.AdxRibbonButton240.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton240.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonGroup6.Caption = "Analysis"
		Me.AdxRibbonGroup6.Controls.Add(Me.AdxRibbonSplitButton12)
		Me.AdxRibbonGroup6.Controls.Add(Me.AdxRibbonSplitButton10)
		Me.AdxRibbonGroup6.Id = "adxRibbonGroup_e73c8c17c6794caaab719b2e7a182354"
		Me.AdxRibbonGroup6.ImageMso = "SendStatusReport"
		Me.AdxRibbonGroup6.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonGroup6.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonSplitButton12.Caption = "Financials"
		Me.AdxRibbonSplitButton12.Controls.Add(Me.AdxRibbonMenu28)
		Me.AdxRibbonSplitButton12.Id = "adxRibbonSplitButton_d4ea1664bb49407cae0a75370cf258e5"
		Me.AdxRibbonSplitButton12.ImageMso = "InternationalCurrency"
		Me.AdxRibbonSplitButton12.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonSplitButton12.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonSplitButton12.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
		Me.AdxRibbonMenu28.Caption = "AdxRibbonMenu28"
		Me.AdxRibbonMenu28.Controls.Add(Me.AdxRibbonSplitButton23)
		Me.AdxRibbonMenu28.Controls.Add(Me.AdxRibbonSplitButton25)
		Me.AdxRibbonMenu28.Controls.Add(Me.AdxRibbonSplitButton26)
		Me.AdxRibbonMenu28.Controls.Add(Me.AdxRibbonSplitButton24)
		Me.AdxRibbonMenu28.Controls.Add(Me.AdxRibbonSplitButton27)
		Me.AdxRibbonMenu28.Id = "adxRibbonMenu_7ea9b29aa3494a9cb07467a30b384510"
		Me.AdxRibbonMenu28.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonMenu28.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonMenu28.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
		Me.AdxRibbonSplitButton23.Caption = "Income Statement"
		Me.AdxRibbonSplitButton23.Controls.Add(Me.AdxRibbonMenu22)
		Me.AdxRibbonSplitButton23.Id = "adxRibbonSplitButton_03777fb4941547aebb18c5f7d719fe25"
		Me.AdxRibbonSplitButton23.ImageMso = "InternationalCurrency"
		Me.AdxRibbonSplitButton23.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonSplitButton23.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonMenu22.Caption = "AdxRibbonMenu22"
		Me.AdxRibbonMenu22.Controls.Add(Me.AdxRibbonBtnIncomeStatementAnnually)
		Me.AdxRibbonMenu22.Controls.Add(Me.AdxRibbonButton175)
		Me.AdxRibbonMenu22.Id = "adxRibbonMenu_67ef08a6df0446209e589c7966c1f746"
		Me.AdxRibbonMenu22.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonMenu22.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonBtnIncomeStatementAnnually.Caption = "Income Statement Annually"
		Me.AdxRibbonBtnIncomeStatementAnnually.Id = "adxRibbonButton_c9250ab768444d01a84e290ee3416d19"
		Me.AdxRibbonBtnIncomeStatementAnnually.ImageMso = "InternationalCurrency"
		Me.AdxRibbonBtnIncomeStatementAnnually.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonBtnIncomeStatementAnnually.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton175.Caption = "Income Statement Quarterly"
		Me.AdxRibbonButton175.Id = "adxRibbonButton_4bccda2a9e5941ad86a8f5ce5f367275"
		Me.AdxRibbonButton175.ImageMso = "InternationalCurrency"
		Me.AdxRibbonButton175.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton175.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonSplitButton25.Caption = "Balance Sheet"
		Me.AdxRibbonSplitButton25.Controls.Add(Me.AdxRibbonMenu24)
		Me.AdxRibbonSplitButton25.Id = "adxRibbonSplitButton_db366289fc57437b99a112bd3eacc214"
		Me.AdxRibbonSplitButton25.ImageMso = "SetPertWeights"
		Me.AdxRibbonSplitButton25.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonSplitButton25.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonMenu24.Caption = "AdxRibbonMenu24"
		Me.AdxRibbonMenu24.Controls.Add(Me.AdxRibbonBtnBalanceSheetAnnually)
		Me.AdxRibbonMenu24.Controls.Add(Me.AdxRibbonButton174)
		Me.AdxRibbonMenu24.Id = "adxRibbonMenu_31ddd83b49e245f8bbbc976f78311f93"
		Me.AdxRibbonMenu24.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonMenu24.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonBtnBalanceSheetAnnually.Caption = "Balance Sheet Annually"
		Me.AdxRibbonBtnBalanceSheetAnnually.Id = "adxRibbonButton_16eb7c57fccd48658a5b48210f53799c"
		Me.AdxRibbonBtnBalanceSheetAnnually.ImageMso = "SetPertWeights"
		Me.AdxRibbonBtnBalanceSheetAnnually.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonBtnBalanceSheetAnnually.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton174.Caption = "Balance Sheet Quarterly"
		Me.AdxRibbonButton174.Id = "adxRibbonButton_08dea2b108364382bdcbbf1d2a89cf2d"
		Me.AdxRibbonButton174.ImageMso = "SetPertWeights"
		Me.AdxRibbonButton174.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton174.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonSplitButton26.Caption = "CashFlow"
		Me.AdxRibbonSplitButton26.Controls.Add(Me.AdxRibbonMenu25)
		Me.AdxRibbonSplitButton26.Id = "adxRibbonSplitButton_982ff8de5df94e5e86d58af14c370764"
		Me.AdxRibbonSplitButton26.ImageMso = "DollarSign"
		Me.AdxRibbonSplitButton26.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonSplitButton26.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonMenu25.Caption = "AdxRibbonMenu25"
		Me.AdxRibbonMenu25.Controls.Add(Me.AdxRibbonBtnCashFlowAnnually)
		Me.AdxRibbonMenu25.Controls.Add(Me.AdxRibbonButton4)
		Me.AdxRibbonMenu25.Id = "adxRibbonMenu_2fdfd5a426b243cfb2415cc8763b4fc7"
		Me.AdxRibbonMenu25.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonMenu25.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonBtnCashFlowAnnually.Caption = "Cash Flow Annually"
		Me.AdxRibbonBtnCashFlowAnnually.Id = "adxRibbonButton_8c771db227554021b4f0527149383b0a"
		Me.AdxRibbonBtnCashFlowAnnually.ImageMso = "DollarSign"
		Me.AdxRibbonBtnCashFlowAnnually.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonBtnCashFlowAnnually.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton4.Caption = "Cash Flow Quarterly"
		Me.AdxRibbonButton4.Id = "adxRibbonButton_cee70aaa210e40f38e8aa48662db9027"
		Me.AdxRibbonButton4.ImageMso = "DollarSign"
		Me.AdxRibbonButton4.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton4.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonSplitButton24.Caption = "Key Ratios"
		Me.AdxRibbonSplitButton24.Controls.Add(Me.AdxRibbonMenu23)
		Me.AdxRibbonSplitButton24.Id = "adxRibbonSplitButton_c22e1a2403c044beb34ebb8926910bd3"
		Me.AdxRibbonSplitButton24.ImageMso = "EquationSymbolsInsertGallery"
		Me.AdxRibbonSplitButton24.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonSplitButton24.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonMenu23.Caption = "AdxRibbonMenu23"
		Me.AdxRibbonMenu23.Controls.Add(Me.AdxRibbonBtnKeyRatiosAnnually)
		Me.AdxRibbonMenu23.Controls.Add(Me.AdxRibbonButton5)
		Me.AdxRibbonMenu23.Id = "adxRibbonMenu_dca3c836d76b4723ab471f2941b68eef"
		Me.AdxRibbonMenu23.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonMenu23.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonBtnKeyRatiosAnnually.Caption = "Key Ratios Annually"
		Me.AdxRibbonBtnKeyRatiosAnnually.Id = "adxRibbonButton_db2ed9f1f8b042bd8ca1dcadbe9203ac"
		Me.AdxRibbonBtnKeyRatiosAnnually.ImageMso = "EquationSymbolsInsertGallery"
		Me.AdxRibbonBtnKeyRatiosAnnually.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonBtnKeyRatiosAnnually.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton5.Caption = "Key Ratios Quarterly"
		Me.AdxRibbonButton5.Id = "adxRibbonButton_edb1a0102cab466ca461c9db64b1ee7f"
		Me.AdxRibbonButton5.ImageMso = "EquationSymbolsInsertGallery"
		Me.AdxRibbonButton5.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton5.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonSplitButton27.Caption = "All fundamental Data"
		Me.AdxRibbonSplitButton27.Controls.Add(Me.AdxRibbonMenu26)
		Me.AdxRibbonSplitButton27.Id = "adxRibbonSplitButton_ac5db2ae61d946eca129c904190b88ef"
		Me.AdxRibbonSplitButton27.ImageMso = "DatabasePartialReplica"
		Me.AdxRibbonSplitButton27.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonSplitButton27.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonMenu26.Caption = "AdxRibbonMenu26"
		Me.AdxRibbonMenu26.Controls.Add(Me.AdxRibbonBtnAllFundamentalDataAnnually)
		Me.AdxRibbonMenu26.Controls.Add(Me.AdxRibbonButton3)
		Me.AdxRibbonMenu26.Id = "adxRibbonMenu_15bff3ed9b324cdc8fc101fd2da4ddeb"
		Me.AdxRibbonMenu26.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonMenu26.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonBtnAllFundamentalDataAnnually.Caption = "All Fundamental Data Annually"
		Me.AdxRibbonBtnAllFundamentalDataAnnually.Id = "adxRibbonButton_059887ed6c6742c481d19787285859b7"
		Me.AdxRibbonBtnAllFundamentalDataAnnually.ImageMso = "DatabasePartialReplica"
		Me.AdxRibbonBtnAllFundamentalDataAnnually.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonBtnAllFundamentalDataAnnually.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton3.Caption = "All Fundamental Data Quarterly"
		Me.AdxRibbonButton3.Id = "adxRibbonButton_9b2143f0014a4e2abfc9f54a7894ef0b"
		Me.AdxRibbonButton3.ImageMso = "DatabasePartialReplica"
		Me.AdxRibbonButton3.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton3.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonSplitButton10.Caption = "Technicals"
		Me.AdxRibbonSplitButton10.Controls.Add(Me.AdxRibbonMenu12)
		Me.AdxRibbonSplitButton10.Id = "adxRibbonSplitButton_02a9b735f17f467f8fa032b939aea81e"
		Me.AdxRibbonSplitButton10.ImageMso = "CalculationOptionsMenu"
		Me.AdxRibbonSplitButton10.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonSplitButton10.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonSplitButton10.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
		Me.AdxRibbonMenu12.Caption = "AdxRibbonMenu12"
		Me.AdxRibbonMenu12.Controls.Add(Me.AdxRibbonSplitButton3)
		Me.AdxRibbonMenu12.Controls.Add(Me.AdxRibbonSplitButton4)
		Me.AdxRibbonMenu12.Controls.Add(Me.AdxRibbonSplitButton5)
		Me.AdxRibbonMenu12.Controls.Add(Me.AdxRibbonSplitButton6)
		Me.AdxRibbonMenu12.Controls.Add(Me.AdxRibbonSplitButton7)
		Me.AdxRibbonMenu12.Controls.Add(Me.AdxRibbonSplitButton8)
		Me.AdxRibbonMenu12.Controls.Add(Me.AdxRibbonSplitButton1)
		Me.AdxRibbonMenu12.Id = "adxRibbonMenu_2681ac2ecac3406e976e920acc2d216e"
		Me.AdxRibbonMenu12.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonMenu12.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonMenu12.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
		Me.AdxRibbonSplitButton3.Caption = "Overlap Studies"
		Me.AdxRibbonSplitButton3.Controls.Add(Me.AdxRibbonMenu3)
		Me.AdxRibbonSplitButton3.Id = "adxRibbonSplitButton_5b2c6ab18151435d890e3a8323c751f0"
		Me.AdxRibbonSplitButton3.ImageMso = "GroupSmartArtQuickStyles"
		Me.AdxRibbonSplitButton3.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonSplitButton3.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonMenu3.Caption = "AdxRibbonMenu3"
		Me.AdxRibbonMenu3.Controls.Add(Me.BBANDS)
		Me.AdxRibbonMenu3.Controls.Add(Me.DEMA)
		Me.AdxRibbonMenu3.Controls.Add(Me.EMA)
		Me.AdxRibbonMenu3.Controls.Add(Me.HT_TRENDLINE)
		Me.AdxRibbonMenu3.Controls.Add(Me.KAMA)
		Me.AdxRibbonMenu3.Controls.Add(Me.MA)
		Me.AdxRibbonMenu3.Controls.Add(Me.MAMA)
		Me.AdxRibbonMenu3.Controls.Add(Me.MIDPOINT)
		Me.AdxRibbonMenu3.Controls.Add(Me.MIDPRICE)
		Me.AdxRibbonMenu3.Controls.Add(Me.SAR)
		Me.AdxRibbonMenu3.Controls.Add(Me.SAREXT)
		Me.AdxRibbonMenu3.Controls.Add(Me.SMA)
		Me.AdxRibbonMenu3.Controls.Add(Me.T3)
		Me.AdxRibbonMenu3.Controls.Add(Me.TEMA)
		Me.AdxRibbonMenu3.Controls.Add(Me.TRIMA)
		Me.AdxRibbonMenu3.Controls.Add(Me.WMA)
		Me.AdxRibbonMenu3.Controls.Add(Me.AdxRibbonButton156)
		Me.AdxRibbonMenu3.Controls.Add(Me.AdxRibbonButton157)
		Me.AdxRibbonMenu3.Controls.Add(Me.AdxRibbonButton158)
		Me.AdxRibbonMenu3.Controls.Add(Me.AdxRibbonButton147)
		Me.AdxRibbonMenu3.Controls.Add(Me.AdxRibbonButton159)
		Me.AdxRibbonMenu3.Controls.Add(Me.AdxRibbonButton148)
		Me.AdxRibbonMenu3.Controls.Add(Me.AdxRibbonButton149)
		Me.AdxRibbonMenu3.Controls.Add(Me.AdxRibbonButton150)
		Me.AdxRibbonMenu3.Controls.Add(Me.AdxRibbonButton151)
		Me.AdxRibbonMenu3.Controls.Add(Me.AdxRibbonButton152)
		Me.AdxRibbonMenu3.Controls.Add(Me.AdxRibbonButton154)
		Me.AdxRibbonMenu3.Id = "adxRibbonMenu_54136c7e2e2c410aa5b9342e9e73bed9"
		Me.AdxRibbonMenu3.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonMenu3.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.BBANDS.Caption = "Bollinger Bands"
		Me.BBANDS.Description = "BBANDS"
		Me.BBANDS.Id = "mybtn"
		Me.BBANDS.ImageMso = "GroupSmartArtQuickStyles"
		Me.BBANDS.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.BBANDS.KeyTip = "BBA"
		Me.BBANDS.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.BBANDS.SuperTip = resources.GetString("BBANDS.SuperTip")
		Me.DEMA.Caption = "Double Exponential Moving Average"
		Me.DEMA.Description = "DEMA"
		Me.DEMA.Id = "adxRibbonButton_9b6e12f6a61f4a3cbf32baeab2fe605a"
		Me.DEMA.ImageMso = "GroupSmartArtQuickStyles"
		Me.DEMA.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.DEMA.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.DEMA.SuperTip = resources.GetString("DEMA.SuperTip")
		Me.EMA.Caption = "Exponential Moving Average"
		Me.EMA.Description = "EMA"
		Me.EMA.Id = "adxRibbonButton_995dac59827f479e8f7238ade3a4dcd7"
		Me.EMA.ImageMso = "GroupSmartArtQuickStyles"
		Me.EMA.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.EMA.KeyTip = "EMA"
		Me.EMA.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.EMA.SuperTip = resources.GetString("EMA.SuperTip")
		Me.HT_TRENDLINE.Caption = "Hilbert Transform - Instantaneous Trendline"
		Me.HT_TRENDLINE.Description = "HT_TRENDLINE"
		Me.HT_TRENDLINE.Id = "adxRibbonButton_6caead3704e54b57b5bf3c484064d18d"
		Me.HT_TRENDLINE.ImageMso = "GroupSmartArtQuickStyles"
		Me.HT_TRENDLINE.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.HT_TRENDLINE.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.HT_TRENDLINE.SuperTip = resources.GetString("HT_TRENDLINE.SuperTip")
		Me.KAMA.Caption = "Kaufman Adaptive Moving Average"
		Me.KAMA.Description = "KAMA"
		Me.KAMA.Id = "adxRibbonButton_a268269b081d4bf49a966b984a2cf08d"
		Me.KAMA.ImageMso = "GroupSmartArtQuickStyles"
		Me.KAMA.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.KAMA.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.KAMA.SuperTip = resources.GetString("KAMA.SuperTip")
		Me.MA.Caption = "Moving average"
		Me.MA.Description = "MA"
		Me.MA.Id = "adxRibbonButton_5506688b04ba4bd89b467d351457b246"
		Me.MA.ImageMso = "GroupSmartArtQuickStyles"
		Me.MA.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.MA.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.MA.SuperTip = resources.GetString("MA.SuperTip")
		Me.MAMA.Caption = "MESA Adaptive Moving Average"
		Me.MAMA.Description = "MAMA"
		Me.MAMA.Id = "adxRibbonButton_23ec4db68ef8486faa56b02dd629d32f"
		Me.MAMA.ImageMso = "GroupSmartArtQuickStyles"
		Me.MAMA.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.MAMA.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.MAMA.SuperTip = "This method features a fast attack average and a slow decay average so that com" & _ 
    "posite average rapidly ratchets behind price changes and holds the average valu" & _ 
    "e until the next ratchet occurs."
		Me.MIDPOINT.Caption = "MidPoint over period"
		Me.MIDPOINT.Description = "MIDPOINT"
		Me.MIDPOINT.Id = "adxRibbonButton_6afe7921397e45b7bd1bd1a4a9d762e5"
		Me.MIDPOINT.ImageMso = "GroupSmartArtQuickStyles"
		Me.MIDPOINT.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.MIDPOINT.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.MIDPOINT.SuperTip = "It is simply the mid-point of highest and lowest value attained during the given " & _ 
    "period. This is a kind of average and so it behaves much like moving average."
		Me.MIDPRICE.Caption = "Midpoint Price over period"
		Me.MIDPRICE.Description = "MIDPRICE"
		Me.MIDPRICE.Id = "adxRibbonButton_f1502427526a4c579426e0cc3b23369a"
		Me.MIDPRICE.ImageMso = "GroupSmartArtQuickStyles"
		Me.MIDPRICE.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.MIDPRICE.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.MIDPRICE.SuperTip = "It is simply the mid-point of highest high and lowest low value of price attained" & _ 
    " during the given period. This is a kind of average and so it behaves much like" & _ 
    " moving average"
		Me.SAR.Caption = "Parabolic SAR"
		Me.SAR.Description = "SAR"
		Me.SAR.Id = "adxRibbonButton_990a17f7675d4e9fbf576423c54442c0"
		Me.SAR.ImageMso = "GroupSmartArtQuickStyles"
		Me.SAR.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.SAR.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.SAR.SuperTip = resources.GetString("SAR.SuperTip")
		Me.SAREXT.Caption = "Parabolic SAR - Extended"
		Me.SAREXT.Description = "SAREXT"
		Me.SAREXT.Id = "adxRibbonButton_8ff5c7d1471f49a3adb58090afcadfad"
		Me.SAREXT.ImageMso = "GroupSmartArtQuickStyles"
		Me.SAREXT.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.SAREXT.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.SAREXT.SuperTip = resources.GetString("SAREXT.SuperTip")
		Me.SMA.Caption = "Simple Moving Average"
		Me.SMA.Description = "SMA"
		Me.SMA.Id = "adxRibbonButton_7be74fbaba5349c084c14d2712129986"
		Me.SMA.ImageMso = "GroupSmartArtQuickStyles"
		Me.SMA.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.SMA.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.SMA.SuperTip = "This is the average stock price over a certain period of time. Keep in mind that " & _ 
    "equal weighting is given to each daily price."
		Me.T3.Caption = "Triple Exponential Moving Average  T3"
		Me.T3.Description = "T3"
		Me.T3.Id = "adxRibbonButton_090c31982c104e98b6b7d62d5b6a2938"
		Me.T3.ImageMso = "GroupSmartArtQuickStyles"
		Me.T3.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.T3.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.T3.SuperTip = resources.GetString("T3.SuperTip")
		Me.TEMA.Caption = "Triple Exponential Moving Average"
		Me.TEMA.Description = "TEMA"
		Me.TEMA.Id = "adxRibbonButton_4320cfe95f2940aba4776219ec7dff4e"
		Me.TEMA.ImageMso = "GroupSmartArtQuickStyles"
		Me.TEMA.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.TEMA.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.TEMA.SuperTip = resources.GetString("TEMA.SuperTip")
		Me.TRIMA.Caption = "Triangular Moving Average"
		Me.TRIMA.Description = "TRIMA"
		Me.TRIMA.Id = "adxRibbonButton_5023fef1f1fe4e168568d5d1272362ad"
		Me.TRIMA.ImageMso = "GroupSmartArtQuickStyles"
		Me.TRIMA.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.TRIMA.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.TRIMA.SuperTip = resources.GetString("TRIMA.SuperTip")
		Me.WMA.Caption = "Weighted Moving Average"
		Me.WMA.Description = "WMA"
		Me.WMA.Id = "adxRibbonButton_87026b2f9bab4d68ace8564fc233cd0f"
		Me.WMA.ImageMso = "GroupSmartArtQuickStyles"
		Me.WMA.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.WMA.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.WMA.SuperTip = "It helps to smooth the price curve for better trend identification. It places eve" & _ 
    "n greater importance on recent data than the EMA does."
		Me.AdxRibbonButton156.Caption = "Average Price"
		Me.AdxRibbonButton156.Description = "AVGPRICE"
		Me.AdxRibbonButton156.Id = "adxRibbonButton_54fa801b28344339968cb5d6827fa951"
		Me.AdxRibbonButton156.ImageMso = "ChartUpDownBars"
		Me.AdxRibbonButton156.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton156.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton157.Caption = "Median Price"
		Me.AdxRibbonButton157.Description = "MEDPRICE"
		Me.AdxRibbonButton157.Id = "adxRibbonButton_c71ea3c7456d41788d4652276892b6e2"
		Me.AdxRibbonButton157.ImageMso = "ChartUpDownBars"
		Me.AdxRibbonButton157.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton157.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton158.Caption = "Typical Price"
		Me.AdxRibbonButton158.Description = "TYPPRICE"
		Me.AdxRibbonButton158.Id = "adxRibbonButton_8418a2797e5e4a8982b725506ece763c"
		Me.AdxRibbonButton158.ImageMso = "ChartUpDownBars"
		Me.AdxRibbonButton158.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton158.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton147.Caption = "Beta"
		Me.AdxRibbonButton147.Description = "BETA"
		Me.AdxRibbonButton147.Id = "adxRibbonButton_6b53d8c34184446ca388d95f20dfd7bd"
		Me.AdxRibbonButton147.ImageMso = "FunctionsMathTrigInsertGallery"
		Me.AdxRibbonButton147.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton147.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton159.Caption = "Weighted Close Price"
		Me.AdxRibbonButton159.Description = "WCLPRICE"
		Me.AdxRibbonButton159.Id = "adxRibbonButton_94a7c609f1e348deafadda434ed9a1cb"
		Me.AdxRibbonButton159.ImageMso = "ChartUpDownBars"
		Me.AdxRibbonButton159.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton159.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton148.Caption = "Pearson's Correlation Coefficient"
		Me.AdxRibbonButton148.Description = "CORREL"
		Me.AdxRibbonButton148.Id = "adxRibbonButton_e4ffb6ee80d04f24b1b4a2be57634c89"
		Me.AdxRibbonButton148.ImageMso = "FunctionsMathTrigInsertGallery"
		Me.AdxRibbonButton148.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton148.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton149.Caption = "Linear Regression"
		Me.AdxRibbonButton149.Description = "LINEARREG"
		Me.AdxRibbonButton149.Id = "adxRibbonButton_7989376259604132b6b4c04e6ca71adc"
		Me.AdxRibbonButton149.ImageMso = "FunctionsMathTrigInsertGallery"
		Me.AdxRibbonButton149.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton149.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton150.Caption = "Linear Regression Angle"
		Me.AdxRibbonButton150.Description = "LINEARREG_ANGLE"
		Me.AdxRibbonButton150.Id = "adxRibbonButton_211caab558fd42a69b954478bffe9f38"
		Me.AdxRibbonButton150.ImageMso = "FunctionsMathTrigInsertGallery"
		Me.AdxRibbonButton150.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton150.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton151.Caption = "Linear Regression Intercept"
		Me.AdxRibbonButton151.Description = "LINEARREG_INTERCEPT"
		Me.AdxRibbonButton151.Id = "adxRibbonButton_1a56d5fb65994a8784772636492cf524"
		Me.AdxRibbonButton151.ImageMso = "FunctionsMathTrigInsertGallery"
		Me.AdxRibbonButton151.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton151.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton152.Caption = "Linear Regression Slope"
		Me.AdxRibbonButton152.Description = "LINEARREG_SLOPE"
		Me.AdxRibbonButton152.Id = "adxRibbonButton_9c2040c3e8aa4fdbadf977befef00c95"
		Me.AdxRibbonButton152.ImageMso = "FunctionsMathTrigInsertGallery"
		Me.AdxRibbonButton152.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton152.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton154.Caption = "Time Series Forecast"
		Me.AdxRibbonButton154.Description = "TSF"
		Me.AdxRibbonButton154.Id = "adxRibbonButton_79eb6db4e8d644d2b77a895bb4976351"
		Me.AdxRibbonButton154.ImageMso = "FunctionsMathTrigInsertGallery"
		Me.AdxRibbonButton154.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton154.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonSplitButton4.Caption = "Volatility Indicators"
		Me.AdxRibbonSplitButton4.Controls.Add(Me.AdxRibbonMenu4)
		Me.AdxRibbonSplitButton4.Id = "adxRibbonSplitButton_f246bd675769436e984241f015b585a6"
		Me.AdxRibbonSplitButton4.ImageMso = "ChartTrendline"
		Me.AdxRibbonSplitButton4.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonSplitButton4.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonMenu4.Caption = "AdxRibbonMenu4"
		Me.AdxRibbonMenu4.Controls.Add(Me.AdxRibbonButton45)
		Me.AdxRibbonMenu4.Controls.Add(Me.AdxRibbonButton46)
		Me.AdxRibbonMenu4.Controls.Add(Me.AdxRibbonButton47)
		Me.AdxRibbonMenu4.Id = "adxRibbonMenu_28c9237ad88f4b0d8c82ba4f7916b8a0"
		Me.AdxRibbonMenu4.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonMenu4.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton45.Caption = "Average True Range"
		Me.AdxRibbonButton45.Description = "ATR"
		Me.AdxRibbonButton45.Id = "adxRibbonButton_3662642ccd5748b5ac091e8b36a7b5ec"
		Me.AdxRibbonButton45.ImageMso = "ChartTrendline"
		Me.AdxRibbonButton45.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton45.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton46.Caption = "Normalized Average True Range"
		Me.AdxRibbonButton46.Description = "NATR"
		Me.AdxRibbonButton46.Id = "adxRibbonButton_5104a2cc81a045e5890110e5042c6ee7"
		Me.AdxRibbonButton46.ImageMso = "ChartTrendline"
		Me.AdxRibbonButton46.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton46.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton47.Caption = "True Range"
		Me.AdxRibbonButton47.Description = "TRANGE"
		Me.AdxRibbonButton47.Id = "adxRibbonButton_d8d270659f1a4be680a0f0b45918f145"
		Me.AdxRibbonButton47.ImageMso = "ChartTrendline"
		Me.AdxRibbonButton47.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton47.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonSplitButton5.Caption = "Momentum Indicators"
		Me.AdxRibbonSplitButton5.Controls.Add(Me.AdxRibbonMenu5)
		Me.AdxRibbonSplitButton5.Id = "adxRibbonSplitButton_26c5e0f1aa9147a7bf88c5aaa04bbf16"
		Me.AdxRibbonSplitButton5.ImageMso = "DiagramReverseClassic"
		Me.AdxRibbonSplitButton5.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonSplitButton5.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonMenu5.Caption = "AdxRibbonMenu5"
		Me.AdxRibbonMenu5.Controls.Add(Me.AdxRibbonButton48)
		Me.AdxRibbonMenu5.Controls.Add(Me.AdxRibbonButton49)
		Me.AdxRibbonMenu5.Controls.Add(Me.AdxRibbonButton50)
		Me.AdxRibbonMenu5.Controls.Add(Me.AdxRibbonButton51)
		Me.AdxRibbonMenu5.Controls.Add(Me.AdxRibbonButton52)
		Me.AdxRibbonMenu5.Controls.Add(Me.AdxRibbonButton53)
		Me.AdxRibbonMenu5.Controls.Add(Me.AdxRibbonButton54)
		Me.AdxRibbonMenu5.Controls.Add(Me.AdxRibbonButton55)
		Me.AdxRibbonMenu5.Controls.Add(Me.AdxRibbonButton56)
		Me.AdxRibbonMenu5.Controls.Add(Me.AdxRibbonButton57)
		Me.AdxRibbonMenu5.Controls.Add(Me.AdxRibbonButton58)
		Me.AdxRibbonMenu5.Controls.Add(Me.AdxRibbonButton59)
		Me.AdxRibbonMenu5.Controls.Add(Me.AdxRibbonButton60)
		Me.AdxRibbonMenu5.Controls.Add(Me.AdxRibbonButton61)
		Me.AdxRibbonMenu5.Controls.Add(Me.AdxRibbonButton62)
		Me.AdxRibbonMenu5.Controls.Add(Me.AdxRibbonButton63)
		Me.AdxRibbonMenu5.Controls.Add(Me.AdxRibbonButton64)
		Me.AdxRibbonMenu5.Controls.Add(Me.AdxRibbonButton65)
		Me.AdxRibbonMenu5.Controls.Add(Me.AdxRibbonButton66)
		Me.AdxRibbonMenu5.Controls.Add(Me.AdxRibbonButton67)
		Me.AdxRibbonMenu5.Controls.Add(Me.AdxRibbonButton68)
		Me.AdxRibbonMenu5.Controls.Add(Me.AdxRibbonButton69)
		Me.AdxRibbonMenu5.Controls.Add(Me.AdxRibbonButton70)
		Me.AdxRibbonMenu5.Controls.Add(Me.AdxRibbonButton71)
		Me.AdxRibbonMenu5.Controls.Add(Me.AdxRibbonButton72)
		Me.AdxRibbonMenu5.Controls.Add(Me.AdxRibbonButton73)
		Me.AdxRibbonMenu5.Controls.Add(Me.AdxRibbonButton74)
		Me.AdxRibbonMenu5.Controls.Add(Me.AdxRibbonButton75)
		Me.AdxRibbonMenu5.Controls.Add(Me.AdxRibbonButton76)
		Me.AdxRibbonMenu5.Controls.Add(Me.AdxRibbonButton77)
		Me.AdxRibbonMenu5.Id = "adxRibbonMenu_0cbc7ce746b6450fb07b01b80601bac5"
		Me.AdxRibbonMenu5.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonMenu5.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton48.Caption = "Average Directional Movement Index"
		Me.AdxRibbonButton48.Description = "ADX"
		Me.AdxRibbonButton48.Id = "adxRibbonButton_6d6827bc5ea5488493a46b3c4c14719f"
		Me.AdxRibbonButton48.ImageMso = "DiagramReverseClassic"
		Me.AdxRibbonButton48.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton48.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton49.Caption = "Average Directional Movement Index Rating"
		Me.AdxRibbonButton49.Description = "ADXR"
		Me.AdxRibbonButton49.Id = "adxRibbonButton_64ae8c56bf2d4dd78c8c69b6dc1c8b11"
		Me.AdxRibbonButton49.ImageMso = "DiagramReverseClassic"
		Me.AdxRibbonButton49.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton49.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton50.Caption = "Absolute Price Oscillator"
		Me.AdxRibbonButton50.Description = "APO"
		Me.AdxRibbonButton50.Id = "adxRibbonButton_511faf70278e4c9283fdb0f323fc9eef"
		Me.AdxRibbonButton50.ImageMso = "DiagramReverseClassic"
		Me.AdxRibbonButton50.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton50.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton51.Caption = "Aroon"
		Me.AdxRibbonButton51.Description = "AROON"
		Me.AdxRibbonButton51.Id = "adxRibbonButton_afd759cbb905484fa53274703384b2d1"
		Me.AdxRibbonButton51.ImageMso = "DiagramReverseClassic"
		Me.AdxRibbonButton51.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton51.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton52.Caption = "Aroon Oscillator"
		Me.AdxRibbonButton52.Description = "AROONOSC"
		Me.AdxRibbonButton52.Id = "adxRibbonButton_01b0334fb45b49d682b979ebbcea015c"
		Me.AdxRibbonButton52.ImageMso = "DiagramReverseClassic"
		Me.AdxRibbonButton52.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton52.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton53.Caption = "Balance Of Power"
		Me.AdxRibbonButton53.Description = "BOP"
		Me.AdxRibbonButton53.Id = "adxRibbonButton_cbada91d02d0412da56d5709c20cb4b3"
		Me.AdxRibbonButton53.ImageMso = "DiagramReverseClassic"
		Me.AdxRibbonButton53.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton53.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton54.Caption = "Commodity Channel Index"
		Me.AdxRibbonButton54.Description = "CCI"
		Me.AdxRibbonButton54.Id = "adxRibbonButton_b10b9bfa8b1546db92ec210a6261a8b1"
		Me.AdxRibbonButton54.ImageMso = "DiagramReverseClassic"
		Me.AdxRibbonButton54.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton54.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton55.Caption = "Chande Momentum Oscillator"
		Me.AdxRibbonButton55.Description = "CMO"
		Me.AdxRibbonButton55.Id = "adxRibbonButton_a00400bdb40e4b01b439a19dcb09c8f6"
		Me.AdxRibbonButton55.ImageMso = "DiagramReverseClassic"
		Me.AdxRibbonButton55.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton55.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton56.Caption = "Directional Movement Index"
		Me.AdxRibbonButton56.Description = "DX"
		Me.AdxRibbonButton56.Id = "adxRibbonButton_0b31a1f896914064b82ed6b65cce8420"
		Me.AdxRibbonButton56.ImageMso = "DiagramReverseClassic"
		Me.AdxRibbonButton56.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton56.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton57.Caption = "Moving Average Convergence/Divergence"
		Me.AdxRibbonButton57.Description = "MACD"
		Me.AdxRibbonButton57.Id = "adxRibbonButton_f35b9fd53baa433cb8f04e3da9710b03"
		Me.AdxRibbonButton57.ImageMso = "DiagramReverseClassic"
		Me.AdxRibbonButton57.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton57.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton58.Caption = "MACD with controllable MA type"
		Me.AdxRibbonButton58.Description = "MACDEXT"
		Me.AdxRibbonButton58.Id = "adxRibbonButton_226f43f4bd524d7fab29690c3348fadf"
		Me.AdxRibbonButton58.ImageMso = "DiagramReverseClassic"
		Me.AdxRibbonButton58.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton58.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton59.Caption = "Moving Average Convergence/Divergence Fix 12/26"
		Me.AdxRibbonButton59.Description = "MACDFIX"
		Me.AdxRibbonButton59.Id = "adxRibbonButton_d7037c895af14ecfba5f791a5c039adf"
		Me.AdxRibbonButton59.ImageMso = "DiagramReverseClassic"
		Me.AdxRibbonButton59.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton59.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton60.Caption = "Money Flow Index"
		Me.AdxRibbonButton60.Description = "MFI"
		Me.AdxRibbonButton60.Id = "adxRibbonButton_46152f38e4be4e2e8358e8eb5e5b1f23"
		Me.AdxRibbonButton60.ImageMso = "DiagramReverseClassic"
		Me.AdxRibbonButton60.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton60.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton61.Caption = "Minus Directional Indicator"
		Me.AdxRibbonButton61.Description = "MINUS_DI"
		Me.AdxRibbonButton61.Id = "adxRibbonButton_7488a8d26d2d46d09ecf6b76491dc710"
		Me.AdxRibbonButton61.ImageMso = "DiagramReverseClassic"
		Me.AdxRibbonButton61.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton61.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton62.Caption = "Minus Directional Movement"
		Me.AdxRibbonButton62.Description = "MINUS_DM"
		Me.AdxRibbonButton62.Id = "adxRibbonButton_79c513e1c93440debe424b358ef96d99"
		Me.AdxRibbonButton62.ImageMso = "DiagramReverseClassic"
		Me.AdxRibbonButton62.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton62.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton63.Caption = "Momentum"
		Me.AdxRibbonButton63.Description = "MOM"
		Me.AdxRibbonButton63.Id = "adxRibbonButton_5a5e38d7c03542b79024806367da2dcb"
		Me.AdxRibbonButton63.ImageMso = "DiagramReverseClassic"
		Me.AdxRibbonButton63.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton63.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton64.Caption = "Plus Directional Indicator"
		Me.AdxRibbonButton64.Description = "PLUS_DI"
		Me.AdxRibbonButton64.Id = "adxRibbonButton_b92f9c8178ac4af7b1e06a7a3c5546df"
		Me.AdxRibbonButton64.ImageMso = "DiagramReverseClassic"
		Me.AdxRibbonButton64.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton64.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton65.Caption = "Plus Directional Movement"
		Me.AdxRibbonButton65.Description = "PLUS_DM"
		Me.AdxRibbonButton65.Id = "adxRibbonButton_b0662e7358b643d78a1bb65ee426e6b1"
		Me.AdxRibbonButton65.ImageMso = "DiagramReverseClassic"
		Me.AdxRibbonButton65.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton65.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton66.Caption = "Percentage Price Oscillator"
		Me.AdxRibbonButton66.Description = "PPO"
		Me.AdxRibbonButton66.Id = "adxRibbonButton_4ab2d23b38dc4aa5aa1f78f63d2c7243"
		Me.AdxRibbonButton66.ImageMso = "DiagramReverseClassic"
		Me.AdxRibbonButton66.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.AdxRibbonButton66.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
		Me.AdxRibbonButton67.Caption = "Rate of change :  ((price/prevPrice)-1)*100"
		Me.AdxRibbonButton67.Description = "ROC"

	End Sub

	#End Region

End Class
