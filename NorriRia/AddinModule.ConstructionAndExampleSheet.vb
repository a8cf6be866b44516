Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports AddinExpress.RTD
Imports NorriRia.Common
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors
Imports System.Drawing
Imports System.Windows.Forms
Imports AddinExpress.MSO.ADXUserInterfaceCustomization
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Color = System.Drawing.Color
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Security.Policy
Imports NorriRia.Utilities
Imports Microsoft.VisualBasic.Logging
Imports System.Runtime
Imports NorriRia.Forms
Imports Microsoft.Office.Interop.Excel
Imports Newtonsoft.Json
Imports RestSharp
Imports ATCoWorkbook.Commands
Imports System.Threading.Thread
Imports AddinExpress.MSO.Internal
Imports Microsoft.Office.Interop
Imports System.Security.Cryptography
Imports System.Net.Http.Headers
Imports System.Net.Http
Imports Newtonsoft.Json.Linq
Imports Tweetinvi
Imports System.Web.Script.Serialization

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    Dim twt_image_path As String = ""

    Private _asyncRecalcRetries As Integer = 0
    Private _asyncShuttingDown As Boolean = False
    Private _asyncStatusShown As Boolean = False

    'Required by the Component Designer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

    End Sub

    'Component overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' MyBase.Dispose is in Finally so it still runs if disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private Sub AdxRibbonBtnCreateExample_OnClick(sender As System.Object, control As AddinExpress.MSO.IRibbonControl, pressed As System.Boolean) Handles AdxRibbonBtnCreateExample.OnClick
        Dim workbook As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim worksheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim sheetName As String
        Dim sheetExists As Boolean
        Dim headers As String()
        Dim dataRange As Microsoft.Office.Interop.Excel.Range
        Dim symbols As String()
        Dim data(,) As Object
        Dim endRow As Integer
        Dim lastPriceRange As Microsoft.Office.Interop.Excel.Range


        ' The Finally below turns ScreenUpdating back on even after an error; otherwise Excel
        ' would stay frozen.
        Try
            ' Set ScreenUpdating to false to prevent flickering
            ExcelApp.ScreenUpdating = False

            ' Create a new workbook and worksheet if none exists
            If ExcelApp.Workbooks.Count = 0 Then
                ' With no workbook open, ActiveWorkbook would be Nothing, so a new one is added.
                workbook = ExcelApp.Workbooks.Add()
            Else
                workbook = ExcelApp.ActiveWorkbook
            End If

            'Loop until I find a tab name that does not exist, first try Stock Data, then Stock Data 1, 2, 3 etc... with each try
            sheetName = "Stock Data"
            sheetExists = False
            ' Each sheet is compared by name and released once it no longer matches; the scan
            ' stops at the first match.
            For Each ws As Microsoft.Office.Interop.Excel.Worksheet In workbook.Worksheets
                If String.Equals(ws.Name, sheetName, StringComparison.OrdinalIgnoreCase) Then
                    sheetExists = True
                    Exit For
                End If
                If Marshal.IsComObject(ws) Then Marshal.ReleaseComObject(ws)
            Next
            ' The base name is taken, so numbered names are tried from 1 upward. If "Stock Data"
            ' and "Stock Data 1" both exist, the loop ends with "Stock Data 2".
            If sheetExists Then
                Dim i As Integer = 1
                Do
                    sheetName = "Stock Data " & i
                    sheetExists = False
                    For Each ws As Microsoft.Office.Interop.Excel.Worksheet In workbook.Worksheets
                        If String.Equals(ws.Name, sheetName, StringComparison.OrdinalIgnoreCase) Then
                            sheetExists = True
                            Exit For
                        End If
                        If Marshal.IsComObject(ws) Then Marshal.ReleaseComObject(ws)
                    Next
                    ' The counter is incremented after the check, so sheetName still holds the
                    ' free name when the loop exits.
                    i += 1
                Loop While sheetExists
            End If
            worksheet = workbook.Worksheets.Add()
            ' The sheet is renamed only after the scan, so the name is unique within this
            ' workbook.
            worksheet.Name = sheetName

            ' Define headers and data for the example companies
            headers = {"Symbol", "Name", "Last Price", "SMA (20)", "52 Week High", "52 Week Low", "One Year Return", "Daily Volatility"}
            ' The eight headers must line up with the eight columns (0 to 7) of the data array.
            dataRange = worksheet.Range("A1:H1")
            dataRange.Value = headers
            dataRange.Font.Bold = True ' Apply Bold to headers

            ' Array of symbols to be included in the table. 
            symbols = {"MSFT", "AAPL", "NVDA", "GOOGL", "AMZN", "META", "TSM", "LLY", "AVGO", "TSLA", "JPM", "V", "WMT", "XOM", "UNH", "NVO", "MA", "PG", "JNJ"}

            ' Declare data array dimensions dynamically based on symbols count
            ReDim data(symbols.Length - 1, 7)

            ' Populate data array, adjusting row indexes to start from 2
            For i As Integer = 0 To symbols.Length - 1
                ' Row i of the array lands on sheet row i + 2 because row 1 holds the headers. For
                ' i = 0 the formulas use R2C1, which is the symbol in column A of the same row.
                data(i, 0) = symbols(i) ' Symbol
                data(i, 1) = String.Format("=NAME(R{0}C1)", i + 2) ' Name
                data(i, 2) = String.Format("=LAST(R{0}C1)", i + 2) ' Last Price
                data(i, 3) = String.Format("=SIMPLEMOVINGAVERAGE(R{0}C1,20)", i + 2) ' SMA (20)
                data(i, 4) = String.Format("=FIFTYTWO_WEEKHIGH(R{0}C1)", i + 2) ' 52 Week High
                data(i, 5) = String.Format("=FIFTYTWO_WEEKLOW(R{0}C1)", i + 2) ' 52 Week Low
                data(i, 6) = String.Format("=STOCKRETURNONEYEAR(R{0}C1)", i + 2) ' One Year Return
                data(i, 7) = String.Format("=STOCKVOLATILITYONEYEAR(R{0}C1)", i + 2) ' Daily Volatility
            Next

            'put data into sheet
            worksheet.Range("A2:H" & (symbols.Length + 1)).Value = data


            ' Autofit columns and apply formatting
            worksheet.Columns("A:H").AutoFit()

            ' With 19 symbols this is row 20, the last data row, matching the A2:H20 block written
            ' above.
            endRow = symbols.Length + 1
            'format columns G and H as percents and 2 decimals
            worksheet.Range(String.Format("G2:G{0}", endRow)).NumberFormat = "0.00%"
            worksheet.Range(String.Format("H2:H{0}", endRow)).NumberFormat = "0.00%"

            lastPriceRange = worksheet.Range(String.Format("C2:F{0}", endRow))
            ' The format shows a dollar sign with locale 409 and two decimals, and negatives
            ' appear in red with a minus. It covers columns C to F: price, SMA and the 52-week
            ' high and low.
            lastPriceRange.NumberFormat = "[$$-409]#,##0.00;[Red]-[$$-409]#,##0.00" ' Currency format with red font for negatives

            ' Adding Conditional Formatting for DailyVolatility and OneYearReturn
            Try
                ' Formatting has its own Try, so a failure here shows a message but keeps the
                ' sheet that was already filled.
                Dim returnRange = worksheet.Range($"G2:G{endRow}")
                Dim volatilityRange = worksheet.Range($"H2:H{endRow}")

                ' Add Color Scale conditional formatting for One Year Return
                ' Use explicit namespace to avoid conflicts with local 'Excel' namespace
                Dim colorScaleReturn As Microsoft.Office.Interop.Excel.ColorScale = returnRange.FormatConditions.AddColorScale(3)
                colorScaleReturn.ColorScaleCriteria(1).Type = Microsoft.Office.Interop.Excel.XlConditionValueTypes.xlConditionValueLowestValue
                ' Excel colour values are ordered blue-green-red, so 255 is pure red and 65535 is
                ' yellow.
                colorScaleReturn.ColorScaleCriteria(1).FormatColor.Color = 255 ' Red for the smallest values
                colorScaleReturn.ColorScaleCriteria(2).Type = Microsoft.Office.Interop.Excel.XlConditionValueTypes.xlConditionValuePercentile
                ' The 50th percentile puts the yellow midpoint at the median return rather than
                ' the midpoint of the range.
                colorScaleReturn.ColorScaleCriteria(2).Value = 50
                colorScaleReturn.ColorScaleCriteria(2).FormatColor.Color = 65535 ' Yellow for the middle values
                colorScaleReturn.ColorScaleCriteria(3).Type = Microsoft.Office.Interop.Excel.XlConditionValueTypes.xlConditionValueHighestValue
                colorScaleReturn.ColorScaleCriteria(3).FormatColor.Color = 5287936 ' Green for the highest values

                ' Add Data Bars conditional formatting for Daily Volatility to visually represent the volatility
                ' Use explicit namespace to avoid conflicts
                Dim dataBarVolatility As Microsoft.Office.Interop.Excel.DataBar = volatilityRange.FormatConditions.AddDatabar()
            Catch ex As System.Exception
                ' In case there's an error with conditional formatting
                MessageBox.Show("Error applying conditional formatting: " & ex.Message)
            End Try

        Catch ex As System.Exception
            MessageBox.Show("Error in creating Excel sheet: " & ex.Message)
        Finally
            ' Restore ScreenUpdating
            ExcelApp.ScreenUpdating = True
            ExcelApp.Visible = True

            ' Release COM objects
            If Not worksheet Is Nothing Then
                If Marshal.IsComObject(worksheet) Then Marshal.ReleaseComObject(worksheet)
            End If
            If Not workbook Is Nothing Then
                If Marshal.IsComObject(workbook) Then Marshal.ReleaseComObject(workbook)
            End If
        End Try

    End Sub
    ''' <summary>
    ''' The parameter is ByVal, so setting obj to Nothing clears only the local copy. Release errors
    ''' are swallowed, and GC.Collect runs on every call.
    ''' </summary>
    Private Sub ReleaseComObject(obj As Object)
        Try
            If obj IsNot Nothing Then
                Marshal.ReleaseComObject(obj)
                obj = Nothing
            End If
        Catch ex As System.Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub
    Private Sub AdxRibbonBtnClearCache_OnClick(sender As System.Object, control As AddinExpress.MSO.IRibbonControl, pressed As System.Boolean) Handles AdxRibbonBtnClearCache.OnClick
        ' If Clear throws, ClearFile is skipped and only the generic message is shown.
        Try
            publicvars.mycache.Clear()
            publicvars.mycache.ClearFile()
        Catch
            MsgBox("Could not clear the cache.", MsgBoxStyle.Information, "NorriRia")
        End Try

    End Sub

    Private Sub ixretraChatGpt_OnClick(sender As System.Object, control As AddinExpress.MSO.IRibbonControl, pressed As System.Boolean) Handles mxlsChatGpt.OnClick

        Try
            ' Errors from opening the page are written to the log file rather than shown to the
            ' user.
            Process.Start("https://vendor.example/market-data-mcp")

        Catch ex As Exception
            LogMessageToFile(ex, Nothing)
        End Try

    End Sub

    Private Sub AdxRibbonButton243_OnClick(sender As System.Object, control As AddinExpress.MSO.IRibbonControl, pressed As System.Boolean) Handles AdxRibbonButton243.OnClick

        Dim url As String = "https://downloads.vendor.example/alerts2.html"

        Dim ns As OpenCloseAIPaneAction = New OpenCloseAIPaneAction(url)
        ns.Run()
    End Sub

    Public Function GetOrSetTaskPaneUrl(url As String) As ChatgptTaskPane
        Return AdxExcelTaskPanesCollectionItemChatGpt.TaskPaneInstance
    End Function

End Class
