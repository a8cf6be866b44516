Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    Friend WithEvents AdxRibbonButton119 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton120 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton121 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton122 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton123 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton124 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton125 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton126 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton127 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton128 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton129 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton130 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton131 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton132 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton133 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton134 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton135 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonSplitButton11 As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu11 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents AdxRibbonButton136 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton137 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton138 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton139 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton140 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton141 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton142 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton143 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton144 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton145 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton146 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton156 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton157 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton158 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton159 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton147 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton148 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton149 As AddinExpress.MSO.ADXRibbonButton
End Class
