Imports AddinExpress.MSO
Imports Microsoft.Office.Interop

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    'This event handler gets invoked when user clicks on Option-->Menus-->Functions-->Option Low Price, High Price and Delta
    Private Sub btnOptionLowPrice_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles btnOptionLowPrice.OnClick
        'Binding the value to selected cell
        Dim selectedcell As [Excel].Range = Me.ExcelApp.ActiveCell
        ' Formats are cleared before anything is read. A cell formatted as Text would otherwise
        ' keep the new formula as literal text instead of calculating it. The snapshot below holds
        ' only the formula or the value, so a cancel does not bring back the formats removed here.
        selectedcell.ClearFormats()

        'If the cell has formula, retain the formula in case the new formula user selects not valid
        Dim str As String = ""
        ' Exactly one of str and val is assigned below. The other keeps its empty-string start, so
        ' the restore call always gets one filled slot.
        Dim val As Object = ""
        If (selectedcell.HasFormula) Then
            ' Formula gives A1-style text, while the sample is written through FormulaR1C1. The
            ' saved text must go back through Formula, or any cell references in it would be read
            ' in the wrong notation.
            str = selectedcell.Formula
        Else
            ' An empty cell gives Nothing, not the empty string. A number or date keeps its type.
            val = selectedcell.Value()
        End If

        ' The symbol goes inside the quotes without escaping, so a double quote in it would leave
        ' a formula Excel cannot parse.
        Dim symbol As String = getOptionSymbolValue()
        ' Doubled quotes in the pattern become literal quotes, so a symbol of ABC gives
        ' =QM_Stream_Low("ABC"). The formula has no cell reference, so writing it as R1C1 gives
        ' the same result as A1.
        selectedcell.FormulaR1C1 = String.Format("={0}(""{1}"")", "QM_Stream_Low", symbol)

        'Perform the Excel FunctionWizard UI so that user gets a formula helper
        Dim bret As Object = selectedcell.FunctionWizard()
        ' FunctionWizard returns Object, so Not is late bound and needs Option Strict off. Any
        ' result that converts to False puts the earlier formula or value back.
        If (Not bret) Then
            'if user cancels out of the function wizard dialog then last known good value is re-applied
            retainLastValue(str, val, selectedcell)
        End If
    End Sub

    ''' <summary>
    ''' Same steps as the Low handler, with QM_Stream_High. The old content is captured after
    ''' formats are cleared and before the sample overwrites it.
    ''' </summary>
    Private Sub btnOptionHighPrice_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles btnOptionHighPrice.OnClick
        'Binding the value to selected cell
        Dim selectedcell As [Excel].Range = Me.ExcelApp.ActiveCell
        selectedcell.ClearFormats()

        'If the cell has formula, retain the formula in case the new formula user selects not valid
        Dim str As String = ""
        Dim val As Object = ""
        If (selectedcell.HasFormula) Then
            str = selectedcell.Formula
        Else
            val = selectedcell.Value()
        End If

        Dim symbol As String = getOptionSymbolValue()
        ' Produces =QM_Stream_High("<symbol>"), with the symbol unescaped as in the Low handler.
        selectedcell.FormulaR1C1 = String.Format("={0}(""{1}"")", "QM_Stream_High", symbol)

        'Perform the Excel FunctionWizard UI so that user gets a formula helper
        Dim bret As Object = selectedcell.FunctionWizard()
        ' A False result, read through the late-bound Not, restores the captured formula or value.
        If (Not bret) Then
            'if user cancels out of the function wizard dialog then last known good value is re-applied
            retainLastValue(str, val, selectedcell)
        End If
    End Sub


    ''' <summary>
    ''' Same steps as the Low handler, with QM_Stream_Delta.
    ''' </summary>
    Private Sub btnOptionDelta_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles btnOptionDelta.OnClick
        'Binding the value to selected cell
        Dim selectedcell As [Excel].Range = Me.ExcelApp.ActiveCell
        selectedcell.ClearFormats()

        'If the cell has formula, retain the formula in case the new formula user selects not valid
        Dim str As String = ""
        Dim val As Object = ""
        If (selectedcell.HasFormula) Then
            str = selectedcell.Formula
        Else
            val = selectedcell.Value()
        End If
        Dim symbol As String = getOptionSymbolValue()
        ' Produces =QM_Stream_Delta("<symbol>"). A double quote in the symbol would break the
        ' formula.
        selectedcell.FormulaR1C1 = String.Format("={0}(""{1}"")", "QM_Stream_Delta", symbol)

        'Perform the Excel FunctionWizard UI so that user gets a formula helper
        Dim bret As Object = selectedcell.FunctionWizard()
        If (Not bret) Then
            'if user cancels out of the function wizard dialog then last known good value is re-applied
            retainLastValue(str, val, selectedcell)
        End If
    End Sub

    ''' <summary>
    ''' Same steps as the Low handler, with QM_Stream_Gamma.
    ''' </summary>
    Private Sub btnOptionGamma_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles btnOptionGamma.OnClick
        'Binding the value to selected cell
        Dim selectedcell As [Excel].Range = Me.ExcelApp.ActiveCell
        selectedcell.ClearFormats()

        'If the cell has formula, retain the formula in case the new formula user selects not valid
        Dim str As String = ""
        Dim val As Object = ""
        If (selectedcell.HasFormula) Then
            str = selectedcell.Formula
        Else
            val = selectedcell.Value()
        End If
        Dim symbol As String = getOptionSymbolValue()
        selectedcell.FormulaR1C1 = String.Format("={0}(""{1}"")", "QM_Stream_Gamma", symbol)

        'Perform the Excel FunctionWizard UI so that user gets a formula helper
        Dim bret As Object = selectedcell.FunctionWizard()
        If (Not bret) Then
            'if user cancels out of the function wizard dialog then last known good value is re-applied
            retainLastValue(str, val, selectedcell)
        End If
    End Sub

    ''' <summary>
    ''' Same steps as the Low handler, with QM_Stream_Theta.
    ''' </summary>
    Private Sub btnOptionTheta_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles btnOptionTheta.OnClick
        'Binding the value to selected cell
        Dim selectedcell As [Excel].Range = Me.ExcelApp.ActiveCell
        selectedcell.ClearFormats()

        'If the cell has formula, retain the formula in case the new formula user selects not valid
        Dim str As String = ""
        Dim val As Object = ""
        If (selectedcell.HasFormula) Then
            str = selectedcell.Formula
        Else
            val = selectedcell.Value()
        End If
        Dim symbol As String = getOptionSymbolValue()
        selectedcell.FormulaR1C1 = String.Format("={0}(""{1}"")", "QM_Stream_Theta", symbol)

        'Perform the Excel FunctionWizard UI so that user gets a formula helper
        Dim bret As Object = selectedcell.FunctionWizard()
        If (Not bret) Then
            'if user cancels out of the function wizard dialog then last known good value is re-applied
            retainLastValue(str, val, selectedcell)
        End If
    End Sub

    ''' <summary>
    ''' Same steps as the Low handler, with QM_Stream_Vega.
    ''' </summary>
    Private Sub btnOptionVega_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles btnOptionVega.OnClick
        'Binding the value to selected cell
        Dim selectedcell As [Excel].Range = Me.ExcelApp.ActiveCell
        selectedcell.ClearFormats()

        'If the cell has formula, retain the formula in case the new formula user selects not valid
        Dim str As String = ""
        Dim val As Object = ""
        If (selectedcell.HasFormula) Then
            str = selectedcell.Formula
        Else
            val = selectedcell.Value()
        End If
        Dim symbol As String = getOptionSymbolValue()
        selectedcell.FormulaR1C1 = String.Format("={0}(""{1}"")", "QM_Stream_Vega", symbol)

        'Perform the Excel FunctionWizard UI so that user gets a formula helper
        Dim bret As Object = selectedcell.FunctionWizard()
        If (Not bret) Then
            'if user cancels out of the function wizard dialog then last known good value is re-applied
            retainLastValue(str, val, selectedcell)
        End If
    End Sub

    ''' <summary>
    ''' Same steps as the Low handler, with QM_Stream_Rho.
    ''' </summary>
    Private Sub btnOptionRho_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles btnOptionRho.OnClick
        'Binding the value to selected cell
        Dim selectedcell As [Excel].Range = Me.ExcelApp.ActiveCell
        selectedcell.ClearFormats()

        'If the cell has formula, retain the formula in case the new formula user selects not valid
        Dim str As String = ""
        Dim val As Object = ""
        If (selectedcell.HasFormula) Then
            str = selectedcell.Formula
        Else
            val = selectedcell.Value()
        End If
        Dim symbol As String = getOptionSymbolValue()
        selectedcell.FormulaR1C1 = String.Format("={0}(""{1}"")", "QM_Stream_Rho", symbol)

        'Perform the Excel FunctionWizard UI so that user gets a formula helper
        Dim bret As Object = selectedcell.FunctionWizard()
        If (Not bret) Then
            'if user cancels out of the function wizard dialog then last known good value is re-applied
            retainLastValue(str, val, selectedcell)
        End If
    End Sub
    ''' <summary>
    ''' Same steps as the Low handler, with QM_Stream_ImpliedVolatility.
    ''' </summary>
    Private Sub btnOptionImpiled_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles btnOptionImpiled.OnClick
        'Binding the value to selected cell
        Dim selectedcell As [Excel].Range = Me.ExcelApp.ActiveCell
        selectedcell.ClearFormats()

        'If the cell has formula, retain the formula in case the new formula user selects not valid
        Dim str As String = ""
        Dim val As Object = ""
        If (selectedcell.HasFormula) Then
            str = selectedcell.Formula
        Else
            val = selectedcell.Value()
        End If
        Dim symbol As String = getOptionSymbolValue()
        ' The function name is spelled out in full here, even though the handler name is shorter.
        selectedcell.FormulaR1C1 = String.Format("={0}(""{1}"")", "QM_Stream_ImpliedVolatility", symbol)

        'Perform the Excel FunctionWizard UI so that user gets a formula helper
        Dim bret As Object = selectedcell.FunctionWizard()
        If (Not bret) Then
            'if user cancels out of the function wizard dialog then last known good value is re-applied
            retainLastValue(str, val, selectedcell)
        End If
    End Sub

    Private Sub btnOptionOpenInterest_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean)
        'Binding the value to selected cell
        Dim selectedcell As [Excel].Range = Me.ExcelApp.ActiveCell
        selectedcell.ClearFormats()

        'If the cell has formula, retain the formula in case the new formula user selects not valid
        Dim str As String = ""
        Dim val As Object = ""
        If (selectedcell.HasFormula) Then
            str = selectedcell.Formula
        Else
            val = selectedcell.Value()
        End If
        Dim symbol As String = getOptionSymbolValue()
        selectedcell.FormulaR1C1 = String.Format("={0}(""{1}"")", "QM_Stream_Last", symbol)

        'Perform the Excel FunctionWizard UI so that user gets a formula helper
        Dim bret As Object = selectedcell.FunctionWizard()
        If (Not bret) Then
            'if user cancels out of the function wizard dialog then last known good value is re-applied
            retainLastValue(str, val, selectedcell)
        End If
    End Sub


    ''' <summary>
    ''' Also handles the click of AdxRibbonSplitButton32, so that control inserts the same
    ''' Open_Historical sample as this button.
    ''' </summary>
    Private Sub btnHistoryOpenPrice_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles btnHistoryOpenPrice.OnClick, AdxRibbonSplitButton32.OnClick
        'Binding the value to selected cell
        Dim selectedcell As [Excel].Range = Me.ExcelApp.ActiveCell
        selectedcell.ClearFormats()

        'If the cell has formula, retain the formula in case the new formula user selects not valid
        Dim str As String = ""
        Dim val As Object = ""
        If (selectedcell.HasFormula) Then
            str = selectedcell.Formula
        Else
            val = selectedcell.Value()
        End If
        ' The ticker and the date are fixed sample arguments, both quoted. The function therefore
        ' gets the date as text, not as an Excel date serial:
        ' =Open_Historical("MSFT","2022-04-01").
        selectedcell.FormulaR1C1 = String.Format("={0}(""MSFT"",""2022-04-01"")", "Open_Historical")

        'Perform the Excel FunctionWizard UI so that user gets a formula helper
        Dim bret As Object = selectedcell.FunctionWizard()
        ' Cancelling the wizard puts back the content captured above, not this sample.
        If (Not bret) Then
            'if user cancels out of the function wizard dialog then last known good value is re-applied
            retainLastValue(str, val, selectedcell)
        End If
    End Sub


    ''' <summary>
    ''' Same steps as the open-price handler, with High_Historical and the same sample ticker and
    ''' date.
    ''' </summary>
    Private Sub btnHistoryHighPrice_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles btnHistoryHighPrice.OnClick
        'Binding the value to selected cell
        Dim selectedcell As [Excel].Range = Me.ExcelApp.ActiveCell
        selectedcell.ClearFormats()

        'If the cell has formula, retain the formula in case the new formula user selects not valid
        Dim str As String = ""
        Dim val As Object = ""
        If (selectedcell.HasFormula) Then
            str = selectedcell.Formula
        Else
            val = selectedcell.Value()
        End If
        selectedcell.FormulaR1C1 = String.Format("={0}(""MSFT"",""2022-04-01"")", "High_Historical")

        'Perform the Excel FunctionWizard UI so that user gets a formula helper
        Dim bret As Object = selectedcell.FunctionWizard()
        If (Not bret) Then
            'if user cancels out of the function wizard dialog then last known good value is re-applied
            retainLastValue(str, val, selectedcell)
        End If
    End Sub

    ''' <summary>
    ''' Same steps as the open-price handler, with Low_Historical.
    ''' </summary>
    Private Sub btnHistoryLowPrice_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles btnHistoryLowPrice.OnClick
        'Binding the value to selected cell
        Dim selectedcell As [Excel].Range = Me.ExcelApp.ActiveCell
        selectedcell.ClearFormats()

        'If the cell has formula, retain the formula in case the new formula user selects not valid
        Dim str As String = ""
        Dim val As Object = ""
        If (selectedcell.HasFormula) Then
            str = selectedcell.Formula
        Else
            val = selectedcell.Value()
        End If
        selectedcell.FormulaR1C1 = String.Format("={0}(""MSFT"",""2022-04-01"")", "Low_Historical")

        'Perform the Excel FunctionWizard UI so that user gets a formula helper
        Dim bret As Object = selectedcell.FunctionWizard()
        If (Not bret) Then
            'if user cancels out of the function wizard dialog then last known good value is re-applied
            retainLastValue(str, val, selectedcell)
        End If
    End Sub
    ''' <summary>
    ''' Same steps as the open-price handler, with Close_Historical.
    ''' </summary>
    Private Sub btnHistoryClosePrice_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles btnHistoryClosePrice.OnClick
        'Binding the value to selected cell
        Dim selectedcell As [Excel].Range = Me.ExcelApp.ActiveCell
        selectedcell.ClearFormats()

        'If the cell has formula, retain the formula in case the new formula user selects not valid
        Dim str As String = ""
        Dim val As Object = ""
        If (selectedcell.HasFormula) Then
            str = selectedcell.Formula
        Else
            val = selectedcell.Value()
        End If
        selectedcell.FormulaR1C1 = String.Format("={0}(""MSFT"",""2022-04-01"")", "Close_Historical")

        'Perform the Excel FunctionWizard UI so that user gets a formula helper
        Dim bret As Object = selectedcell.FunctionWizard()
        If (Not bret) Then
            'if user cancels out of the function wizard dialog then last known good value is re-applied
            retainLastValue(str, val, selectedcell)
        End If
    End Sub

    ''' <summary>
    ''' Same steps as the open-price handler, with Volume_Historical.
    ''' </summary>
    Private Sub btnHistoryVolume_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles btnHistoryVolume.OnClick
        'Binding the value to selected cell
        Dim selectedcell As [Excel].Range = Me.ExcelApp.ActiveCell
        selectedcell.ClearFormats()

        'If the cell has formula, retain the formula in case the new formula user selects not valid
        Dim str As String = ""
        Dim val As Object = ""
        If (selectedcell.HasFormula) Then
            str = selectedcell.Formula
        Else
            val = selectedcell.Value()
        End If
        ' Gives =Volume_Historical("MSFT","2022-04-01"), with the date passed as text.
        selectedcell.FormulaR1C1 = String.Format("={0}(""MSFT"",""2022-04-01"")", "Volume_Historical")

        'Perform the Excel FunctionWizard UI so that user gets a formula helper
        Dim bret As Object = selectedcell.FunctionWizard()
        If (Not bret) Then
            'if user cancels out of the function wizard dialog then last known good value is re-applied
            retainLastValue(str, val, selectedcell)
        End If
    End Sub

    ''' <summary>
    ''' Inserts a day-count lookup instead of a dated one. The old content is saved first, as in the
    ''' other handlers.
    ''' </summary>
    Private Sub btnHistoryPastXDayHigh_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles btnHistoryPastXDayHigh.OnClick
        'Binding the value to selected cell
        Dim selectedcell As [Excel].Range = Me.ExcelApp.ActiveCell
        selectedcell.ClearFormats()

        'If the cell has formula, retain the formula in case the new formula user selects not valid
        Dim str As String = ""
        Dim val As Object = ""
        If (selectedcell.HasFormula) Then
            str = selectedcell.Formula
        Else
            val = selectedcell.Value()
        End If
        ' The count is quoted, so the function gets the text "100", not the number 100:
        ' =x_day_high("MSFT","100").
        selectedcell.FormulaR1C1 = String.Format("={0}(""MSFT"",""100"")", "x_day_high")

        'Perform the Excel FunctionWizard UI so that user gets a formula helper
        Dim bret As Object = selectedcell.FunctionWizard()
        If (Not bret) Then
            'if user cancels out of the function wizard dialog then last known good value is re-applied
            retainLastValue(str, val, selectedcell)
        End If
    End Sub

    ''' <summary>
    ''' Same steps as the x_day_high handler, with x_day_low and the same text count of 100.
    ''' </summary>
    Private Sub btnHistoryPastXDayLow_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles btnHistoryPastXDayLow.OnClick
        'Binding the value to selected cell
        Dim selectedcell As [Excel].Range = Me.ExcelApp.ActiveCell
        selectedcell.ClearFormats()

        'If the cell has formula, retain the formula in case the new formula user selects not valid
        Dim str As String = ""
        Dim val As Object = ""
        If (selectedcell.HasFormula) Then
            str = selectedcell.Formula
        Else
            val = selectedcell.Value()
        End If
        ' "100" reaches the function as text, as in the high variant.
        selectedcell.FormulaR1C1 = String.Format("={0}(""MSFT"",""100"")", "x_day_low")

        'Perform the Excel FunctionWizard UI so that user gets a formula helper
        Dim bret As Object = selectedcell.FunctionWizard()
        If (Not bret) Then
            'if user cancels out of the function wizard dialog then last known good value is re-applied
            retainLastValue(str, val, selectedcell)
        End If

    End Sub

    ''' <summary>
    ''' Same pattern as the day handlers, but the sample count is 52 and is passed as text.
    ''' </summary>
    Private Sub btnHistoryPastXweekHigh_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles btnHistoryPastXweekHigh.OnClick
        'Binding the value to selected cell
        Dim selectedcell As [Excel].Range = Me.ExcelApp.ActiveCell
        selectedcell.ClearFormats()

        'If the cell has formula, retain the formula in case the new formula user selects not valid
        Dim str As String = ""
        Dim val As Object = ""
        If (selectedcell.HasFormula) Then
            str = selectedcell.Formula
        Else
            val = selectedcell.Value()
        End If
        ' Gives =x_week_high("MSFT","52").
        selectedcell.FormulaR1C1 = String.Format("={0}(""MSFT"",""52"")", "x_week_high")

        'Perform the Excel FunctionWizard UI so that user gets a formula helper
        Dim bret As Object = selectedcell.FunctionWizard()
        If (Not bret) Then
            'if user cancels out of the function wizard dialog then last known good value is re-applied
            retainLastValue(str, val, selectedcell)
        End If

    End Sub

    ''' <summary>
    ''' Same steps as the week-high handler, with x_week_low.
    ''' </summary>
    Private Sub btnHistoryPastXweeklow_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles btnHistoryPastXweeklow.OnClick
        'Binding the value to selected cell
        Dim selectedcell As [Excel].Range = Me.ExcelApp.ActiveCell
        selectedcell.ClearFormats()

        'If the cell has formula, retain the formula in case the new formula user selects not valid
        Dim str As String = ""
        Dim val As Object = ""
        If (selectedcell.HasFormula) Then
            str = selectedcell.Formula
        Else
            val = selectedcell.Value()
        End If
        ' The count "52" is quoted, so it reaches the function as text.
        selectedcell.FormulaR1C1 = String.Format("={0}(""MSFT"",""52"")", "x_week_low")

        'Perform the Excel FunctionWizard UI so that user gets a formula helper
        Dim bret As Object = selectedcell.FunctionWizard()
        If (Not bret) Then
            'if user cancels out of the function wizard dialog then last known good value is re-applied
            retainLastValue(str, val, selectedcell)
        End If

    End Sub

    ''' <summary>
    ''' Inserts a three-argument sample: a ticker and two quoted dates.
    ''' </summary>
    Private Sub btnHistoryVolumeAverage_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles btnHistoryVolumeAverage.OnClick
        'Binding the value to selected cell
        Dim selectedcell As [Excel].Range = Me.ExcelApp.ActiveCell
        selectedcell.ClearFormats()

        'If the cell has formula, retain the formula in case the new formula user selects not valid
        Dim str As String = ""
        Dim val As Object = ""
        If (selectedcell.HasFormula) Then
            str = selectedcell.Formula
        Else
            val = selectedcell.Value()
        End If
        ' Both dates reach the function as text:
        ' =VolumeAverageCustomDates("MSFT","2020-01-01","2021-01-01").
        selectedcell.FormulaR1C1 = String.Format("={0}(""MSFT"",""2020-01-01"",""2021-01-01"")", "VolumeAverageCustomDates")

        'Perform the Excel FunctionWizard UI so that user gets a formula helper
        Dim bret As Object = selectedcell.FunctionWizard()
        If (Not bret) Then
            'if user cancels out of the function wizard dialog then last known good value is re-applied
            retainLastValue(str, val, selectedcell)
        End If
    End Sub
    ''' <summary>
    ''' Takes only the ticker, unlike the custom-dates variant.
    ''' </summary>
    Private Sub btnHistory7DayVol_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles btnHistory7DayVol.OnClick
        'Binding the value to selected cell
        Dim selectedcell As [Excel].Range = Me.ExcelApp.ActiveCell
        selectedcell.ClearFormats()

        'If the cell has formula, retain the formula in case the new formula user selects not valid
        Dim str As String = ""
        Dim val As Object = ""
        If (selectedcell.HasFormula) Then
            str = selectedcell.Formula
        Else
            val = selectedcell.Value()
        End If
        ' Gives =VolumeAverageSevenDays("MSFT").
        selectedcell.FormulaR1C1 = String.Format("={0}(""MSFT"")", "VolumeAverageSevenDays")

        'Perform the Excel FunctionWizard UI so that user gets a formula helper
        Dim bret As Object = selectedcell.FunctionWizard()
        If (Not bret) Then
            'if user cancels out of the function wizard dialog then last known good value is re-applied
            retainLastValue(str, val, selectedcell)
        End If
    End Sub
    ''' <summary>
    ''' Same single-argument pattern as the seven-day handler, with VolumeAverageThirtyDays.
    ''' </summary>
    Private Sub btnHistory30DayVol_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles btnHistory30DayVol.OnClick
        'Binding the value to selected cell
        Dim selectedcell As [Excel].Range = Me.ExcelApp.ActiveCell
        selectedcell.ClearFormats()

        'If the cell has formula, retain the formula in case the new formula user selects not valid
        Dim str As String = ""
        Dim val As Object = ""
        If (selectedcell.HasFormula) Then
            str = selectedcell.Formula
        Else
            val = selectedcell.Value()
        End If
        selectedcell.FormulaR1C1 = String.Format("={0}(""MSFT"")", "VolumeAverageThirtyDays")

        'Perform the Excel FunctionWizard UI so that user gets a formula helper
        Dim bret As Object = selectedcell.FunctionWizard()
        If (Not bret) Then
            'if user cancels out of the function wizard dialog then last known good value is re-applied
            retainLastValue(str, val, selectedcell)
        End If
    End Sub

    ''' <summary>
    ''' Same single-argument pattern as the seven-day handler, with VolumeAverageOneYear.
    ''' </summary>
    Private Sub btnHistory1YearVol_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles btnHistory1YearVol.OnClick
        'Binding the value to selected cell
        Dim selectedcell As [Excel].Range = Me.ExcelApp.ActiveCell
        selectedcell.ClearFormats()

        'If the cell has formula, retain the formula in case the new formula user selects not valid
        Dim str As String = ""
        Dim val As Object = ""
        If (selectedcell.HasFormula) Then
            str = selectedcell.Formula
        Else
            val = selectedcell.Value()
        End If
        selectedcell.FormulaR1C1 = String.Format("={0}(""MSFT"")", "VolumeAverageOneYear")

        'Perform the Excel FunctionWizard UI so that user gets a formula helper
        Dim bret As Object = selectedcell.FunctionWizard()
        If (Not bret) Then
            'if user cancels out of the function wizard dialog then last known good value is re-applied
            retainLastValue(str, val, selectedcell)
        End If
    End Sub

    ''' <summary>
    ''' Also handles the click of AdxRibbonSplitButton33, so that control inserts the same
    ''' RelativeStrengthIndex sample as this button.
    ''' </summary>
    Private Sub btnIndicatorRSI_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles btnIndicatorRSI.OnClick, AdxRibbonSplitButton33.OnClick
        'Binding the value to selected cell
        Dim selectedcell As [Excel].Range = Me.ExcelApp.ActiveCell
        selectedcell.ClearFormats()

        'If the cell has formula, retain the formula in case the new formula user selects not valid
        Dim str As String = ""
        Dim val As Object = ""
        If (selectedcell.HasFormula) Then
            str = selectedcell.Formula
        Else
            val = selectedcell.Value()
        End If
        ' Gives =RelativeStrengthIndex("MSFT"), with the ticker as the only argument.
        selectedcell.FormulaR1C1 = String.Format("={0}(""MSFT"")", "RelativeStrengthIndex")

        'Perform the Excel FunctionWizard UI so that user gets a formula helper
        Dim bret As Object = selectedcell.FunctionWizard()
        If (Not bret) Then
            'if user cancels out of the function wizard dialog then last known good value is re-applied
            retainLastValue(str, val, selectedcell)
        End If
    End Sub

    ''' <summary>
    ''' Same single-argument pattern as the RSI handler, with SimpleMovingAverage.
    ''' </summary>
    Private Sub btnIndicatorSMA_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles btnIndicatorSMA.OnClick
        'Binding the value to selected cell
        Dim selectedcell As [Excel].Range = Me.ExcelApp.ActiveCell
        selectedcell.ClearFormats()

        'If the cell has formula, retain the formula in case the new formula user selects not valid
        Dim str As String = ""
        Dim val As Object = ""
        If (selectedcell.HasFormula) Then
            str = selectedcell.Formula
        Else
            val = selectedcell.Value()
        End If
        selectedcell.FormulaR1C1 = String.Format("={0}(""MSFT"")", "SimpleMovingAverage")

        'Perform the Excel FunctionWizard UI so that user gets a formula helper
        Dim bret As Object = selectedcell.FunctionWizard()
        If (Not bret) Then
            'if user cancels out of the function wizard dialog then last known good value is re-applied
            retainLastValue(str, val, selectedcell)
        End If
    End Sub

    ''' <summary>
    ''' Same single-argument pattern as the RSI handler, with ExponentialMovingAverage.
    ''' </summary>
    Private Sub btnIndicatorEMA_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles btnIndicatorEMA.OnClick
        'Binding the value to selected cell
        Dim selectedcell As [Excel].Range = Me.ExcelApp.ActiveCell
        selectedcell.ClearFormats()

        'If the cell has formula, retain the formula in case the new formula user selects not valid
        Dim str As String = ""
        Dim val As Object = ""
        If (selectedcell.HasFormula) Then
            str = selectedcell.Formula
        Else
            val = selectedcell.Value()
        End If
        selectedcell.FormulaR1C1 = String.Format("={0}(""MSFT"")", "ExponentialMovingAverage")

        'Perform the Excel FunctionWizard UI so that user gets a formula helper
        Dim bret As Object = selectedcell.FunctionWizard()
        If (Not bret) Then
            'if user cancels out of the function wizard dialog then last known good value is re-applied
            retainLastValue(str, val, selectedcell)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the RSI, SMA and EMA buttons, which each have their own function, this calls a
    ''' general TechnicalIndicator function.
    ''' </summary>
    Private Sub btnIndicatorMACD_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles btnIndicatorMACD.OnClick
        'Binding the value to selected cell
        Dim selectedcell As [Excel].Range = Me.ExcelApp.ActiveCell
        selectedcell.ClearFormats()

        'If the cell has formula, retain the formula in case the new formula user selects not valid
        Dim str As String = ""
        Dim val As Object = ""
        If (selectedcell.HasFormula) Then
            str = selectedcell.Formula
        Else
            val = selectedcell.Value()
        End If
        ' The indicator is picked by the second, quoted argument:
        ' =TechnicalIndicator("MSFT","MACD").
        selectedcell.FormulaR1C1 = String.Format("={0}(""MSFT"",""MACD"")", "TechnicalIndicator")

        'Perform the Excel FunctionWizard UI so that user gets a formula helper
        Dim bret As Object = selectedcell.FunctionWizard()
        ' A False result, read through the late-bound Not, restores the captured formula or value.
        If (Not bret) Then
            'if user cancels out of the function wizard dialog then last known good value is re-applied
            retainLastValue(str, val, selectedcell)
        End If
    End Sub

End Class
