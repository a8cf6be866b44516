Imports Microsoft.VisualBasic
Imports System.Security.Permissions
Imports Microsoft.Win32
Imports System.Resources
Imports AddinExpress.RTD
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports Excel = Microsoft.Office.Interop.Excel
Imports NorriRia.NorriRiaFunctions


Imports System.Runtime.CompilerServices
Imports System.Net.Http

Imports System.Data.SqlClient


Imports System.Windows.Forms.DataVisualization.Charting


Imports LogicNP.CryptoLicensing
Imports DevExpress.XtraCharts
Imports QuoteMedia.Streamer.Client

Partial Public Class AddinModule
    Inherits ADXAddinModule

#Region "Ribbon"


#End Region


End Class
