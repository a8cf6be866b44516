Imports AddinExpress.XL
Imports NorriRia.Common
Imports NorriRia.Forms

Partial Public Class AddinModule

    Inherits AddinExpress.MSO.ADXAddinModule

#Region " Add-in Express automatic code "

#End Region

End Class
