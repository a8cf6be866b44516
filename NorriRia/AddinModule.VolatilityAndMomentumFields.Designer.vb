Option Strict Off
Option Explicit On

Partial Public Class AddinModule
	Inherits AddinExpress.MSO.ADXAddinModule
	
	Friend WithEvents AdxRibbonButton28 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton29 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton45 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton46 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton47 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton48 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton49 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton50 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton51 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton52 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton53 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton54 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton55 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton56 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton57 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton58 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton59 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton60 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton61 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton62 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton63 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton64 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton65 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton66 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton67 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton68 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton69 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton70 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton71 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton72 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton73 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton74 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton75 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton76 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton77 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton78 As AddinExpress.MSO.ADXRibbonButton
	Friend WithEvents AdxRibbonButton79 As AddinExpress.MSO.ADXRibbonButton
End Class
