Imports NorriRia.Common

Imports AddinExpress.XL

Imports Microsoft.Office.Interop.Excel
Imports NorriRia.Common.NorriRiaConstants
Imports System.Windows.Markup
Imports Microsoft.Win32
Imports Newtonsoft.Json.Linq
Imports System.IO.Compression
Imports System.Net.Http
Imports NorriRia.Common.NorriRiaConfigurations
Imports AddinExpress.MSO
Partial Public Class AddinModule
    Inherits ADXAddinModule

End Class
