Option Strict Off

Imports AddinExpress.XL
Imports AddinExpress.MSO
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports stdole
Imports DevExpress.XtraEditors
Imports NorriRia.Util
Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

End Class
