' Declares part of the add-in module: a context menu field whose events can be handled, and a
' nested Quotes class that holds one instrument's quote and option figures.
Imports AddinExpress.XL
Imports AddinExpress.MSO
Imports System.Windows.Forms
Imports Microsoft.Office.Interop.Excel
Imports System.Resources
Imports System.Threading
Imports System.Net.Mail


Imports Microsoft.VisualBasic.Devices
Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Native

Imports DevExpress.XtraPivotGrid
Imports DevExpress.XtraGrid
Imports DevExpress.XtraEditors.Controls
Imports NorriRia.Common
Imports NorriRia.Forms
Imports NorriRia.Forms.TAABSTRACT
Imports System.Windows.Forms.DataVisualization.Charting
Imports MathNet.Numerics.LinearRegression

Imports DevExpress.XtraEditors
Imports System.Web


Partial Public Class AddinModule

    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' WithEvents lets methods of this class bind to the menu's events through Handles clauses, and
    ''' Private keeps the field inside AddinModule.
    ''' </summary>
    Private WithEvents AdxContextMenu1 As AddinExpress.MSO.ADXContextMenu

    ''' <summary>
    ''' A property bag with no logic. Its numeric values are Nullable(Of Double), so a missing
    ''' figure stays Nothing instead of reading as zero.
    ''' </summary>
    Public Class Quotes
        Property [Symbol] As String
        Property [Last] As Double?
        Property [Change] As Double?
        Property [Vol] As Double?
        Property [Bid] As Double?
        Property [Ask] As Double?
        Property [OpenInt] As Double?
        Property [ContractHigh] As Double?
        Property [ContractLow] As Double?
        Property [Delta] As Double?
        Property [Gamma] As Double?
        Property [Theta] As Double?
        Property [Rho] As Double?
        Property [Vega] As Double?
        Property [ImpliedVolatality] As Double?
        Property [Strike] As Double?
        ''' <summary>
        ''' CallPut and ExpiryDate are stored as plain text, so nothing is parsed or checked when
        ''' they are set.
        ''' </summary>
        Property [CallPut] As String
        Property [ExpiryDate] As String

    End Class


End Class
