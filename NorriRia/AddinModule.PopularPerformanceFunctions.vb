' Ribbon click handlers that put a sample worksheet-function call into Excel's active cell and
' open the function wizard on it, so the user sees the function with example arguments and can
' edit them. Every handler follows the same order: clear the cell's formats, save its formula or
' plain value, overwrite it with a sample formula built by String.Format, run FunctionWizard, and
' pass the saved content to retainLastValue when the wizard's result is False. The handlers share
' only ExcelApp and retainLastValue, and they differ only in the function name and literal
' arguments written into the cell.
Imports System
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports AddinExpress.XL
Imports System.Windows.Forms
Imports AddinExpress.MSO
Imports NorriRia.Forms.WebBrowserFromString
Imports System.Security.Cryptography
Imports NorriRia.Utilities
Imports NorriRia.Functions
Imports System.Windows.Forms.DataVisualization.Charting
Imports MathNet.Numerics.Statistics
Imports MathNet.Numerics

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Inserts a DividendPayDate sample for one ticker and lets the user edit it in the wizard. The
    ''' active cell is read once and reused for every step, so the snapshot, the overwrite and any
    ''' restore all apply to the same cell even if the selection changes while the dialog is open.
    ''' </summary>
    Private Sub btnKeyRatioDividendPayDate_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles btnKeyRatioDividendPayDate.OnClick
        Dim cell As Range = ExcelApp.ActiveCell
        ' Formats are cleared before the snapshot is taken, so formatting is never saved and
        ' cannot come back through retainLastValue; only the formula or the value is preserved.
        cell.ClearFormats()
        ' Only one of these two is overwritten below, depending on HasFormula. The other keeps its
        ' initial value, so retainLastValue always receives one real snapshot and one untouched
        ' placeholder.
        Dim lastExistingFo = "", lastExistingValue As Object = ""
        ' For a formula cell, Value would give the computed result, so Formula is read instead to
        ' keep the expression itself. ActiveCell is a single cell, so HasFormula is a plain True
        ' or False here.
        If cell.HasFormula Then
            lastExistingFo = cell.Formula
        Else
            lastExistingValue = cell.Value
        End If
        ' String.Format gives =DividendPayDate("MSFT"); the doubled quotes in the VB literal
        ' become single quotes in the formula. The formula has no cell references, so writing it
        ' through FormulaR1C1 gives the same result as A1 notation would. This overwrites the
        ' cell, which is why the snapshot above must come first.
        cell.FormulaR1C1 = String.Format("={0}(""MSFT"")", "DividendPayDate")
        ' The wizard opens on the cell that now holds the sample formula. Its result is kept as a
        ' late-bound Object and tested with Not on the next line.
        Dim fnExist = cell.FunctionWizard()
        ' Only a False result triggers the restore. Any other result leaves whatever the wizard
        ' left in the cell in place.
        If Not fnExist Then
            retainLastValue(lastExistingFo, lastExistingValue, cell)
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the dividend handler, but for an earnings-date function whose registered name
    ''' uses lowercase and an underscore. Excel matches the name typed into the formula, so a name
    ''' that differs from the registered one shows #NAME? instead of opening on a known function.
    ''' </summary>
    Private Sub btnKeyRatioEarningsDate_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles btnKeyRatioEarningsDate.OnClick
        Dim cell As Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim lastExistingFo = "", lastExistingValue As Object = ""
        If cell.HasFormula Then
            lastExistingFo = cell.Formula
        Else
            lastExistingValue = cell.Value
        End If
        ' Produces =earnings_date("MSFT") in the active cell.
        cell.FormulaR1C1 = String.Format("={0}(""MSFT"")", "earnings_date")
        Dim fnExist = cell.FunctionWizard()
        If Not fnExist Then
            retainLastValue(lastExistingFo, lastExistingValue, cell)
        End If
    End Sub

    ''' <summary>
    ''' Also handles AdxRibbonSplitButton35, so clicking the main part of that split button inserts
    ''' the same custom-date return formula as this button.
    ''' </summary>
    Private Sub btnPerformanceTwoDate_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles btnPerformanceTwoDate.OnClick, AdxRibbonSplitButton35.OnClick
        Dim cell As Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim lastExistingFo = "", lastExistingValue As Object = ""
        If cell.HasFormula Then
            lastExistingFo = cell.Formula
        Else
            lastExistingValue = cell.Value
        End If
        ' Produces =StockReturnCustomDates("MSFT","2020-01-01","2021-01-01"). Both dates are
        ' passed as quoted text in year-month-day form, not as Excel date serial numbers, with the
        ' earlier date listed first.
        cell.FormulaR1C1 = String.Format("={0}(""MSFT"",""2020-01-01"",""2021-01-01"")", "StockReturnCustomDates")
        Dim fnExist = cell.FunctionWizard()
        If Not fnExist Then
            retainLastValue(lastExistingFo, lastExistingValue, cell)
        End If
    End Sub

    ''' <summary>
    ''' Fixed-window return handler, identical in flow to the others; only the one-argument function
    ''' name changes.
    ''' </summary>
    Private Sub btnPerformance7DayReturn_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles btnPerformance7DayReturn.OnClick
        Dim cell As Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim lastExistingFo = "", lastExistingValue As Object = ""
        If cell.HasFormula Then
            lastExistingFo = cell.Formula
        Else
            lastExistingValue = cell.Value
        End If
        ' Produces =StockReturnSevenDays("MSFT").
        cell.FormulaR1C1 = String.Format("={0}(""MSFT"")", "StockReturnSevenDays")
        Dim fnExist = cell.FunctionWizard()
        If Not fnExist Then
            retainLastValue(lastExistingFo, lastExistingValue, cell)
        End If
    End Sub

    ''' <summary>
    ''' The thirty-day counterpart of the seven-day handler above.
    ''' </summary>
    Private Sub btnPerformance30DaysReturn_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles btnPerformance30DaysReturn.OnClick
        Dim cell As Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim lastExistingFo = "", lastExistingValue As Object = ""
        If cell.HasFormula Then
            lastExistingFo = cell.Formula
        Else
            lastExistingValue = cell.Value
        End If
        ' Produces =StockReturnThirtyDays("MSFT"), with the ticker as the only argument.
        cell.FormulaR1C1 = String.Format("={0}(""MSFT"")", "StockReturnThirtyDays")
        Dim fnExist = cell.FunctionWizard()
        If Not fnExist Then
            retainLastValue(lastExistingFo, lastExistingValue, cell)
        End If
    End Sub

    ''' <summary>
    ''' Three-month return sample. The cell snapshot and restore logic is unchanged from the first
    ''' handler.
    ''' </summary>
    Private Sub btnPerformance3MonthReturn_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles btnPerformance3MonthReturn.OnClick
        Dim cell As Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim lastExistingFo = "", lastExistingValue As Object = ""
        If cell.HasFormula Then
            lastExistingFo = cell.Formula
        Else
            lastExistingValue = cell.Value
        End If
        ' Produces =StockReturnThreeMonths("MSFT").
        cell.FormulaR1C1 = String.Format("={0}(""MSFT"")", "StockReturnThreeMonths")
        Dim fnExist = cell.FunctionWizard()
        If Not fnExist Then
            retainLastValue(lastExistingFo, lastExistingValue, cell)
        End If
    End Sub

    ''' <summary>
    ''' One-year return sample.
    ''' </summary>
    Private Sub btnPerformance1YearReturn_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles btnPerformance1YearReturn.OnClick
        Dim cell As Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim lastExistingFo = "", lastExistingValue As Object = ""
        If cell.HasFormula Then
            lastExistingFo = cell.Formula
        Else
            lastExistingValue = cell.Value
        End If
        ' Produces =StockReturnOneYear("MSFT").
        cell.FormulaR1C1 = String.Format("={0}(""MSFT"")", "StockReturnOneYear")
        Dim fnExist = cell.FunctionWizard()
        If Not fnExist Then
            retainLastValue(lastExistingFo, lastExistingValue, cell)
        End If
    End Sub

    ''' <summary>
    ''' Five-year return sample, the longest fixed window in this group of single-argument return
    ''' functions.
    ''' </summary>
    Private Sub btnPerformance5YearReturn_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles btnPerformance5YearReturn.OnClick
        Dim cell As Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim lastExistingFo = "", lastExistingValue As Object = ""
        If cell.HasFormula Then
            lastExistingFo = cell.Formula
        Else
            lastExistingValue = cell.Value
        End If
        ' Produces =StockReturnFiveYears("MSFT").
        cell.FormulaR1C1 = String.Format("={0}(""MSFT"")", "StockReturnFiveYears")
        Dim fnExist = cell.FunctionWizard()
        If Not fnExist Then
            retainLastValue(lastExistingFo, lastExistingValue, cell)
        End If
    End Sub

    ''' <summary>
    ''' Week-to-date return sample. Like the other to-date handlers, it passes no date argument in
    ''' the formula.
    ''' </summary>
    Private Sub btnPerformanceWTDReturn_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles btnPerformanceWTDReturn.OnClick
        Dim cell As Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim lastExistingFo = "", lastExistingValue As Object = ""
        If cell.HasFormula Then
            lastExistingFo = cell.Formula
        Else
            lastExistingValue = cell.Value
        End If
        ' Produces =StockReturnWTD("MSFT").
        cell.FormulaR1C1 = String.Format("={0}(""MSFT"")", "StockReturnWTD")
        Dim fnExist = cell.FunctionWizard()
        If Not fnExist Then
            retainLastValue(lastExistingFo, lastExistingValue, cell)
        End If
    End Sub

    ''' <summary>
    ''' Quarter-to-date return sample.
    ''' </summary>
    Private Sub btnPerformanceQTDReturn_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles btnPerformanceQTDReturn.OnClick
        Dim cell As Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim lastExistingFo = "", lastExistingValue As Object = ""
        If cell.HasFormula Then
            lastExistingFo = cell.Formula
        Else
            lastExistingValue = cell.Value
        End If
        ' Produces =StockReturnQTD("MSFT").
        cell.FormulaR1C1 = String.Format("={0}(""MSFT"")", "StockReturnQTD")
        Dim fnExist = cell.FunctionWizard()
        If Not fnExist Then
            retainLastValue(lastExistingFo, lastExistingValue, cell)
        End If
    End Sub

    ''' <summary>
    ''' Year-to-date return sample.
    ''' </summary>
    Private Sub btnPerformanceYTDReturn_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles btnPerformanceYTDReturn.OnClick
        Dim cell As Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim lastExistingFo = "", lastExistingValue As Object = ""
        If cell.HasFormula Then
            lastExistingFo = cell.Formula
        Else
            lastExistingValue = cell.Value
        End If
        ' Produces =StockReturnYTD("MSFT").
        cell.FormulaR1C1 = String.Format("={0}(""MSFT"")", "StockReturnYTD")
        Dim fnExist = cell.FunctionWizard()
        If Not fnExist Then
            retainLastValue(lastExistingFo, lastExistingValue, cell)
        End If
    End Sub

    ''' <summary>
    ''' Month-to-date return sample.
    ''' </summary>
    Private Sub btnPerformanceMTDReturn_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles btnPerformanceMTDReturn.OnClick
        Dim cell As Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim lastExistingFo = "", lastExistingValue As Object = ""
        If cell.HasFormula Then
            lastExistingFo = cell.Formula
        Else
            lastExistingValue = cell.Value
        End If
        ' Produces =StockReturnMTD("MSFT").
        cell.FormulaR1C1 = String.Format("={0}(""MSFT"")", "StockReturnMTD")
        Dim fnExist = cell.FunctionWizard()
        If Not fnExist Then
            retainLastValue(lastExistingFo, lastExistingValue, cell)
        End If
    End Sub

    ''' <summary>
    ''' Volatility over a user-chosen range. It follows the same three-argument layout as the
    ''' custom-date return handler, so the two dates are edited the same way in the wizard.
    ''' </summary>
    Private Sub btnPerformanceVolatilityTwoDate_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles btnPerformanceVolatilityTwoDate.OnClick
        Dim cell As Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim lastExistingFo = "", lastExistingValue As Object = ""
        If cell.HasFormula Then
            lastExistingFo = cell.Formula
        Else
            lastExistingValue = cell.Value
        End If
        ' Produces =StockVolatilityCustomDates("MSFT","2020-01-01","2021-01-01"), with both dates
        ' passed as text.
        cell.FormulaR1C1 = String.Format("={0}(""MSFT"",""2020-01-01"",""2021-01-01"")", "StockVolatilityCustomDates")
        Dim fnExist = cell.FunctionWizard()
        If Not fnExist Then
            retainLastValue(lastExistingFo, lastExistingValue, cell)
        End If
    End Sub
    ''' <summary>
    ''' Seven-day volatility sample using only the ticker argument.
    ''' </summary>
    Private Sub btnPerformanceVolatility7Day_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles btnPerformanceVolatility7Day.OnClick
        Dim cell As Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim lastExistingFo = "", lastExistingValue As Object = ""
        If cell.HasFormula Then
            lastExistingFo = cell.Formula
        Else
            lastExistingValue = cell.Value
        End If
        ' Produces =StockVolatilitySevenDays("MSFT").
        cell.FormulaR1C1 = String.Format("={0}(""MSFT"")", "StockVolatilitySevenDays")
        Dim fnExist = cell.FunctionWizard()
        If Not fnExist Then
            retainLastValue(lastExistingFo, lastExistingValue, cell)
        End If
    End Sub
    ''' <summary>
    ''' Thirty-day volatility sample.
    ''' </summary>
    Private Sub btnPerformanceVolatility30Day_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles btnPerformanceVolatility30Day.OnClick
        Dim cell As Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim lastExistingFo = "", lastExistingValue As Object = ""
        If cell.HasFormula Then
            lastExistingFo = cell.Formula
        Else
            lastExistingValue = cell.Value
        End If
        ' Produces =StockVolatilityThirtyDays("MSFT").
        cell.FormulaR1C1 = String.Format("={0}(""MSFT"")", "StockVolatilityThirtyDays")
        Dim fnExist = cell.FunctionWizard()
        If Not fnExist Then
            retainLastValue(lastExistingFo, lastExistingValue, cell)
        End If
    End Sub
    ''' <summary>
    ''' Beta over a user-chosen range, again with a ticker followed by two text dates.
    ''' </summary>
    Private Sub btnPerformanceBetaTwoDates_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles btnPerformanceBetaTwoDates.OnClick
        Dim cell As Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim lastExistingFo = "", lastExistingValue As Object = ""
        If cell.HasFormula Then
            lastExistingFo = cell.Formula
        Else
            lastExistingValue = cell.Value
        End If
        ' Produces =CustomBetaCustomDates("MSFT","2020-01-01","2021-01-01").
        cell.FormulaR1C1 = String.Format("={0}(""MSFT"",""2020-01-01"",""2021-01-01"")", "CustomBetaCustomDates")
        Dim fnExist = cell.FunctionWizard()
        If Not fnExist Then
            retainLastValue(lastExistingFo, lastExistingValue, cell)
        End If
    End Sub
    ''' <summary>
    ''' Seven-day beta sample.
    ''' </summary>
    Private Sub btnPerformanceBeta7Day_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles btnPerformanceBeta7Day.OnClick
        Dim cell As Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim lastExistingFo = "", lastExistingValue As Object = ""
        If cell.HasFormula Then
            lastExistingFo = cell.Formula
        Else
            lastExistingValue = cell.Value
        End If
        ' Produces =CustomBetaSevenDays("MSFT").
        cell.FormulaR1C1 = String.Format("={0}(""MSFT"")", "CustomBetaSevenDays")
        Dim fnExist = cell.FunctionWizard()
        If Not fnExist Then
            retainLastValue(lastExistingFo, lastExistingValue, cell)
        End If
    End Sub
    ''' <summary>
    ''' Thirty-day beta sample.
    ''' </summary>
    Private Sub btnPerformance30DayBeta_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles btnPerformance30DayBeta.OnClick
        Dim cell As Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim lastExistingFo = "", lastExistingValue As Object = ""
        If cell.HasFormula Then
            lastExistingFo = cell.Formula
        Else
            lastExistingValue = cell.Value
        End If
        ' Produces =CustomBetaThirtyDays("MSFT").
        cell.FormulaR1C1 = String.Format("={0}(""MSFT"")", "CustomBetaThirtyDays")
        Dim fnExist = cell.FunctionWizard()
        If Not fnExist Then
            retainLastValue(lastExistingFo, lastExistingValue, cell)
        End If
    End Sub

    ''' <summary>
    ''' Also handles AdxRibbonSplitButton36, so the main part of that split button inserts the
    ''' last-year revenue sample. The revenue handlers below all call the same function and differ
    ''' only in the period text after the ticker.
    ''' </summary>
    Private Sub btnFundamentalsRevenueLastYear_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles btnFundamentalsRevenueLastYear.OnClick, AdxRibbonSplitButton36.OnClick
        Dim cell As Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim lastExistingFo = "", lastExistingValue As Object = ""
        If cell.HasFormula Then
            lastExistingFo = cell.Formula
        Else
            lastExistingValue = cell.Value
        End If
        ' Produces =hf_Revenue("MSFT","ly"). The period is a text token, not a number or a date.
        cell.FormulaR1C1 = String.Format("={0}(""MSFT"",""ly"")", "hf_Revenue")
        Dim fnExist = cell.FunctionWizard()
        If Not fnExist Then
            retainLastValue(lastExistingFo, lastExistingValue, cell)
        End If
    End Sub
    ''' <summary>
    ''' Revenue sample using the "lq" period token in place of "ly".
    ''' </summary>
    Private Sub btnFundamentalsRevenueLastQuater_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles btnFundamentalsRevenueLastQuater.OnClick
        Dim cell As Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim lastExistingFo = "", lastExistingValue As Object = ""
        If cell.HasFormula Then
            lastExistingFo = cell.Formula
        Else
            lastExistingValue = cell.Value
        End If
        ' Produces =hf_Revenue("MSFT","lq").
        cell.FormulaR1C1 = String.Format("={0}(""MSFT"",""lq"")", "hf_Revenue")
        Dim fnExist = cell.FunctionWizard()
        If Not fnExist Then
            retainLastValue(lastExistingFo, lastExistingValue, cell)
        End If
    End Sub
    ''' <summary>
    ''' Revenue for a named year. The year is written as quoted text, so it reaches the function as
    ''' a string rather than the number 2021.
    ''' </summary>
    Private Sub btnFundamentalsRevenue2021_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles btnFundamentalsRevenue2021.OnClick
        Dim cell As Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim lastExistingFo = "", lastExistingValue As Object = ""
        If cell.HasFormula Then
            lastExistingFo = cell.Formula
        Else
            lastExistingValue = cell.Value
        End If
        ' Produces =hf_Revenue("MSFT","2021").
        cell.FormulaR1C1 = String.Format("={0}(""MSFT"",""2021"")", "hf_Revenue")
        Dim fnExist = cell.FunctionWizard()
        If Not fnExist Then
            retainLastValue(lastExistingFo, lastExistingValue, cell)
        End If
    End Sub
    ''' <summary>
    ''' The only revenue sample with three arguments: the year text is followed by a separate text
    ''' argument "2".
    ''' </summary>
    Private Sub btnFundamentalsRevenueQuarter2021_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles btnFundamentalsRevenueQuarter2021.OnClick
        Dim cell As Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim lastExistingFo = "", lastExistingValue As Object = ""
        If cell.HasFormula Then
            lastExistingFo = cell.Formula
        Else
            lastExistingValue = cell.Value
        End If
        ' Produces =hf_Revenue("MSFT","2021","2").
        cell.FormulaR1C1 = String.Format("={0}(""MSFT"",""2021"",""2"")", "hf_Revenue")
        Dim fnExist = cell.FunctionWizard()
        If Not fnExist Then
            retainLastValue(lastExistingFo, lastExistingValue, cell)
        End If
    End Sub
    ''' <summary>
    ''' Revenue sample whose period token adds a "-3" suffix to "lq".
    ''' </summary>
    Private Sub btnFundamentalsRevenue3Quarter_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles btnFundamentalsRevenue3Quarter.OnClick
        Dim cell As Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim lastExistingFo = "", lastExistingValue As Object = ""
        If cell.HasFormula Then
            lastExistingFo = cell.Formula
        Else
            lastExistingValue = cell.Value
        End If
        ' Produces =hf_Revenue("MSFT","lq-3"). The suffix is part of one string argument, not
        ' Excel arithmetic, because it sits inside the quotes.
        cell.FormulaR1C1 = String.Format("={0}(""MSFT"",""lq-3"")", "hf_Revenue")
        Dim fnExist = cell.FunctionWizard()
        If Not fnExist Then
            retainLastValue(lastExistingFo, lastExistingValue, cell)
        End If
    End Sub
    ''' <summary>
    ''' Revenue sample whose period token adds a "-3" suffix to "ly".
    ''' </summary>
    Private Sub btnFundamentalsRevenue3Year_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles btnFundamentalsRevenue3Year.OnClick
        Dim cell As Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim lastExistingFo = "", lastExistingValue As Object = ""
        If cell.HasFormula Then
            lastExistingFo = cell.Formula
        Else
            lastExistingValue = cell.Value
        End If
        ' Produces =hf_Revenue("MSFT","ly-3").
        cell.FormulaR1C1 = String.Format("={0}(""MSFT"",""ly-3"")", "hf_Revenue")
        Dim fnExist = cell.FunctionWizard()
        If Not fnExist Then
            retainLastValue(lastExistingFo, lastExistingValue, cell)
        End If
    End Sub
    ''' <summary>
    ''' Cost-of-sales sample that reuses the "ly" period token from the revenue group with a
    ''' different function name.
    ''' </summary>
    Private Sub btnFundamentalsCOGS_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles btnFundamentalsCOGS.OnClick
        Dim cell As Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim lastExistingFo = "", lastExistingValue As Object = ""
        If cell.HasFormula Then
            lastExistingFo = cell.Formula
        Else
            lastExistingValue = cell.Value
        End If
        ' Produces =hf_Cost_of_Sales("MSFT","ly").
        cell.FormulaR1C1 = String.Format("={0}(""MSFT"",""ly"")", "hf_Cost_of_Sales")
        Dim fnExist = cell.FunctionWizard()
        If Not fnExist Then
            retainLastValue(lastExistingFo, lastExistingValue, cell)
        End If
    End Sub

    ''' <summary>
    ''' Gross-profit sample with the same ticker and "ly" token layout.
    ''' </summary>
    Private Sub btnFundamentalsGrossProfit_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles btnFundamentalsGrossProfit.OnClick
        Dim cell As Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim lastExistingFo = "", lastExistingValue As Object = ""
        If cell.HasFormula Then
            lastExistingFo = cell.Formula
        Else
            lastExistingValue = cell.Value
        End If
        ' Produces =hf_Gross_Profit("MSFT","ly").
        cell.FormulaR1C1 = String.Format("={0}(""MSFT"",""ly"")", "hf_Gross_Profit")
        Dim fnExist = cell.FunctionWizard()
        If Not fnExist Then
            retainLastValue(lastExistingFo, lastExistingValue, cell)
        End If
    End Sub

    ''' <summary>
    ''' Depreciation sample, the last handler. Its flow matches every other handler: clear formats,
    ''' snapshot, overwrite, wizard, and a restore on a False result.
    ''' </summary>
    Private Sub btnFundamentalsDepreciation_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles btnFundamentalsDepreciation.OnClick
        Dim cell As Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim lastExistingFo = "", lastExistingValue As Object = ""
        If cell.HasFormula Then
            lastExistingFo = cell.Formula
        Else
            lastExistingValue = cell.Value
        End If
        ' Produces =hf_Depreciation("MSFT","ly").
        cell.FormulaR1C1 = String.Format("={0}(""MSFT"",""ly"")", "hf_Depreciation")
        Dim fnExist = cell.FunctionWizard()
        If Not fnExist Then
            retainLastValue(lastExistingFo, lastExistingValue, cell)
        End If
    End Sub


End Class
