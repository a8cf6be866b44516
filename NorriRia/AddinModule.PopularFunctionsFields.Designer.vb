Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    Friend WithEvents AdxRibbonMenu10 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents AdxRibbonGroup13 As AddinExpress.MSO.ADXRibbonGroup
    Friend WithEvents AdxRibbonSplitButton12 As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu28 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents AdxRibbonSplitButton10 As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu12 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents AdxRibbonButton194 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonBtnSystemStatus As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonSplitButton29 As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu29 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents AdxRibbonBtnIncomeStatementAnnually As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonBtnBalanceSheetAnnually As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonBtnCashFlowAnnually As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonBtnKeyRatiosAnnually As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonBtnAllFundamentalDataAnnually As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonSplitButton30 As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu30 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents AdxRibbonSplitButton31 As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu34 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents AdxRibbonSplitButton32 As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu35 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents AdxRibbonSplitButton33 As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu36 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents AdxRibbonSplitButton34 As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu37 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents AdxRibbonSplitButton35 As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu38 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents AdxRibbonSplitButton36 As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu39 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents btnPopularLastPrice As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnPopularAskPrice As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnPopularBidPrice As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnPopularOpenPrice As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnPopularChange As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnPopularChangePercent As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnPopularVolume As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnPopularPreviouseClose As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnPopularRealTimestreamingLprice As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnPopularRealTimestreamingBprice As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnPopularRealTimestreamingAskprice As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnPopularHighPrice As AddinExpress.MSO.ADXRibbonButton
End Class
