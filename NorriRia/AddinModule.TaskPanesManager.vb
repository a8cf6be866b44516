' Gives the add-in module a field for its Excel task panes manager, with strict typing turned off.
Option Strict Off
#Region "Imports"
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports Excel = Microsoft.Office.Interop.Excel
Imports NorriRia.Common
Imports Tweetinvi
Imports NorriRia.Utilities
#End Region

Partial Public Class AddinModule
        Inherits ADXAddinModule
        
        ''' <summary>
        ''' WithEvents lets methods with a Handles clause on this field receive its events once it
        ''' is assigned.
        ''' </summary>
        Private WithEvents AdxExcelTaskPanesManager1 As AddinExpress.XL.ADXExcelTaskPanesManager
        
    End Class
