Imports System.ComponentModel
Imports Microsoft.Office.Interop.Excel
Imports AddinExpress.XL
Imports Microsoft.Office.Core
Imports LogicNP
Imports System.Windows.Forms
Imports System.Web


Imports System.Security.Cryptography
Imports System.Drawing
Imports System.Net.Mail
Imports NorriRia.Forms
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Drawing2D
Imports FileHelpers
Imports Microsoft.Office.Interop
Imports NorriRia.XL_Functions

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

#Region " Component Designer generated code "

#End Region
End Class
