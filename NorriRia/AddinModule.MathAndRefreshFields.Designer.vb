Imports AddinExpress.MSO
Imports System.Windows.Forms

Partial Public Class AddinModule
	Inherits AddinExpress.MSO.ADXAddinModule

	Friend WithEvents AdxRibbonButton150 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton151 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton152 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton154 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton30 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton31 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton32 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton33 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton34 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton35 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton36 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton37 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton38 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton39 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton40 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton41 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton42 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton43 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton44 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonSplitButton13 As AddinExpress.MSO.ADXRibbonSplitButton
	Friend WithEvents AdxRibbonMenu13 As AddinExpress.MSO.ADXRibbonMenu
	Friend WithEvents LinePlot As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents grp_portfolio_dashboard As AddinExpress.MSO.ADXRibbonGroup
	Friend WithEvents AdxRibbonButton1 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonGroup6 As AddinExpress.MSO.ADXRibbonGroup
	Friend WithEvents AdxRibbonGroup7 As AddinExpress.MSO.ADXRibbonGroup
	Friend WithEvents AdxRibbonGroup8 As AddinExpress.MSO.ADXRibbonGroup
	Friend WithEvents StreamEnableCheckBox As AddinExpress.MSO.ADXRibbonCheckBox
	Friend WithEvents AutoRefreshMinuteCheckBox As AddinExpress.MSO.ADXRibbonCheckBox
	Friend WithEvents AutoRefreshFiveMinutesCheckBox As AddinExpress.MSO.ADXRibbonCheckBox
	Friend WithEvents AdxRibbonSeparator2 As AddinExpress.MSO.ADXRibbonSeparator
	Friend WithEvents AdxRibbonButton10 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents RefreshNow As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AutoRefresh1Timer As Windows.Forms.Timer
	Friend WithEvents AutoRefresh5Timer As Windows.Forms.Timer
	Friend WithEvents AdxRibbonButton13 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton15 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents BarPlot As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonGroup9 As AddinExpress.MSO.ADXRibbonGroup
	Friend WithEvents AdxRibbonSplitButton14 As AddinExpress.MSO.ADXRibbonSplitButton
	Friend WithEvents AdxRibbonMenu14 As AddinExpress.MSO.ADXRibbonMenu
	Friend WithEvents bt_symbol_lookup As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents bt_dividend_history As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton16 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents RefreshSelected As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButtonSnapshot As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents bt_news_and_alerts As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonSplitButton17 As AddinExpress.MSO.ADXRibbonSplitButton

End Class
