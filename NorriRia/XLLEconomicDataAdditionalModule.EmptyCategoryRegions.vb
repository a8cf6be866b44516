Option Strict Off
Option Explicit On

Imports AddinExpress.MSO
Imports System.Web
Imports AddinExpress.XL
Imports Microsoft.Office.Interop.Excel
Imports System.Drawing
Imports System.Drawing.Imaging

Imports NorriRia.Common

Partial Public Class XLLEconomicDataAdditionalModule
    Inherits AddinExpress.MSO.ADXXLLAdditionalModule

#Region "ADX Excel Function Categories"

#End Region

#Region " NORRIRIA CATEGORY"

#Region " ECONOMIC DATA FUNCTIONS"


#End Region

#End Region

End Class
