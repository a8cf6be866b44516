Imports Microsoft.Office.Core

Imports AddinExpress.XL

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

End Class
