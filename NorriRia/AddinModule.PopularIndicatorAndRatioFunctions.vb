Imports System.Windows.Forms
Imports System.Environment
Imports AddinExpress.MSO
Partial Public Class AddinModule
    Inherits ADXAddinModule

#Region "Macro"
    ''' <summary>
    ''' Every handler in this region follows the same steps: snapshot the active cell, write a
    ''' sample formula, open the function dialog on it, and pass the snapshot back if the dialog
    ''' returns false. Only the active cell is changed, even when the selection spans several cells.
    ''' </summary>
    Private Sub btnIndicatorMACSignal_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles btnIndicatorMACSignal.OnClick
        ' Every step below reads and writes through r, so the handler relies on a worksheet cell
        ' being active when the button is clicked. ActiveCell is always a single cell, whatever
        ' the selection.
        Dim r As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        ' Formats are cleared before the snapshot is taken, so neither lastFormula nor lastValue
        ' holds any formatting, and the restore call below gets none to put back.
        r.ClearFormats()
        ' The empty string is what reaches retainLastValue as the formula argument whenever the
        ' cell held a constant or nothing.
        Dim lastFormula As String = ""
        ' Traced: a cell holding =A1*2 ends the snapshot with lastFormula "=A1*2" and lastValue
        ' "", while a cell holding 42 ends with lastFormula "" and lastValue 42 as a Double.
        Dim lastValue As Object = ""
        ' Only one of the two snapshots is filled. The other keeps its initial value, so
        ' retainLastValue always receives one of its first two arguments unchanged.
        If r.HasFormula Then
            ' Formula is read in A1 notation, while the sample below is written through
            ' FormulaR1C1. The sample has no cell references, so both notations give the same text
            ' for it.
            lastFormula = r.Formula
        Else
            ' Value is kept with its type, so a number or date goes back as it was.
            lastValue = r.Value
        End If
        ' Doubled quotes inside the literal become single quotes in the formula, so this writes
        ' =TechnicalIndicator("MSFT","MACDSIGNAL"): MACD's signal line, named as STOCHFASTK and
        ' STOCHSLOWK are, by the study and its output.
        r.FormulaR1C1 = String.Format("={0}(""MSFT"",""MACDSIGNAL"")", "TechnicalIndicator")
        ' The dialog opens on the cell that already holds the sample, so the user starts from
        ' filled-in arguments rather than an empty call.
        Dim resultWizard = r.FunctionWizard()
        ' A false result counts as a cancel. Any other result leaves whatever the dialog wrote in
        ' the cell.
        If Not resultWizard Then retainLastValue(lastFormula, lastValue, r)
    End Sub

    ''' <summary>
    ''' This repeats the MACD signal handler's sequence step for step; only the formula text written
    ''' into the cell differs.
    ''' </summary>
    Private Sub btnIndicatorMoneyFlowIndex_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles btnIndicatorMoneyFlowIndex.OnClick
        ' ActiveCell is read fresh on each click, so no handler depends on a cell chosen during an
        ' earlier click.
        Dim r As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        ' ClearFormats resets the number format to General, so a date or percentage display in the
        ' cell is gone before the wizard opens, whichever way the wizard ends.
        r.ClearFormats()
        Dim lastFormula As String = ""
        Dim lastValue As Object = ""
        ' On one cell HasFormula gives a plain True or False; only a multi-cell range with mixed
        ' contents would make it return Null.
        If r.HasFormula Then
            ' Formula includes the leading equals sign, so a cell showing 6 from =SUM(A1:A3)
            ' stores "=SUM(A1:A3)" here, not 6.
            lastFormula = r.Formula
        Else
            ' On an empty cell Value comes back as Nothing, so lastValue then holds Nothing rather
            ' than its starting empty string.
            lastValue = r.Value
        End If
        ' With one argument the format yields =MoneyFlowIndex("MSFT"). The single-argument
        ' handlers below build their formula the same way, changing only the function name.
        r.FormulaR1C1 = String.Format("={0}(""MSFT"")", "MoneyFlowIndex")
        ' FunctionWizard is typed Object through interop, so resultWizard is inferred as Object
        ' and the Not on the next line is resolved at run time rather than at compile time.
        Dim resultWizard = r.FunctionWizard()
        ' r is the reference captured at the start, so the restore targets the cell that received
        ' the sample, not whichever cell is active once the dialog closes.
        If Not resultWizard Then retainLastValue(lastFormula, lastValue, r)
    End Sub

    ''' <summary>
    ''' This runs the same sequence as above; the sample is the one-argument
    ''' =AverageTrueRange("MSFT").
    ''' </summary>
    Private Sub btnIndicatorATR_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles btnIndicatorATR.OnClick
        Dim r As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        r.ClearFormats()
        Dim lastFormula As String = ""
        Dim lastValue As Object = ""
        ' A constant such as the text =x entered with a leading apostrophe has no formula, so it
        ' is saved through Value as the string "=x".
        If r.HasFormula Then
            lastFormula = r.Formula
        Else
            ' Value, not Text, is read, so the snapshot holds the stored value and not the
            ' displayed string; a 0.5 shown as 50% is saved as 0.5.
            lastValue = r.Value
        End If
        ' AverageTrueRange is called by its own name with only the ticker, unlike ADX below, which
        ' goes through TechnicalIndicator with a study code and period.
        r.FormulaR1C1 = String.Format("={0}(""MSFT"")", "AverageTrueRange")
        Dim resultWizard = r.FunctionWizard()
        If Not resultWizard Then retainLastValue(lastFormula, lastValue, r)
    End Sub
    ''' <summary>
    ''' This writes =Momentum("MSFT"), following the one-argument pattern.
    ''' </summary>
    Private Sub btnIndicatorMomentum_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles btnIndicatorMomentum.OnClick
        Dim r As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        r.ClearFormats()
        Dim lastFormula As String = ""
        Dim lastValue As Object = ""
        ' A cell whose formula evaluates to an error such as #DIV/0! still has HasFormula True, so
        ' its formula text, not the error, is saved.
        If r.HasFormula Then
            lastFormula = r.Formula
        Else
            lastValue = r.Value
        End If
        ' String.Format treats braces as placeholders, so the literal holds only {0}; any literal
        ' brace added to the sample text would have to be written as {{ or }}.
        r.FormulaR1C1 = String.Format("={0}(""MSFT"")", "Momentum")
        Dim resultWizard = r.FunctionWizard()
        If Not resultWizard Then retainLastValue(lastFormula, lastValue, r)
    End Sub
    ''' <summary>
    ''' This inserts the three-argument TechnicalIndicator sample; the PLUS_DI and MINUS_DI handlers
    ''' below reuse this exact shape.
    ''' </summary>
    Private Sub btnIndicatorADX_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles btnIndicatorADX.OnClick
        Dim r As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        r.ClearFormats()
        Dim lastFormula As String = ""
        Dim lastValue As Object = ""
        If r.HasFormula Then
            lastFormula = r.Formula
        Else
            lastValue = r.Value
        End If
        ' Arguments run ticker, study code, period, giving =TechnicalIndicator("MSFT","ADX","14");
        ' because 14 is quoted, the function receives the text "14" rather than the number 14.
        r.FormulaR1C1 = String.Format("={0}(""MSFT"",""ADX"",""14"")", "TechnicalIndicator")
        Dim resultWizard = r.FunctionWizard()
        If Not resultWizard Then retainLastValue(lastFormula, lastValue, r)
    End Sub
    ''' <summary>
    ''' Only the study code in the written formula distinguishes this handler from the ADX one.
    ''' </summary>
    Private Sub btnIndicatorPluseDirectional_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles btnIndicatorPluseDirectional.OnClick
        Dim r As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        r.ClearFormats()
        Dim lastFormula As String = ""
        Dim lastValue As Object = ""
        If r.HasFormula Then
            lastFormula = r.Formula
        Else
            lastValue = r.Value
        End If
        ' This uses the same call shape as the ADX handler, with PLUS_DI as the second argument.
        ' The period "14" is again passed as text.
        r.FormulaR1C1 = String.Format("={0}(""MSFT"",""PLUS_DI"",""14"")", "TechnicalIndicator")
        Dim resultWizard = r.FunctionWizard()
        ' When the wizard is confirmed, the snapshot variables simply go out of scope; nothing is
        ' kept between clicks, so each click snapshots the cell afresh.
        If Not resultWizard Then retainLastValue(lastFormula, lastValue, r)
    End Sub
    ''' <summary>
    ''' This is the third of the directional samples; it writes
    ''' =TechnicalIndicator("MSFT","MINUS_DI","14").
    ''' </summary>
    Private Sub btnIndicatorMinusDirectional_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles btnIndicatorMinusDirectional.OnClick
        Dim r As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        r.ClearFormats()
        Dim lastFormula As String = ""
        Dim lastValue As Object = ""
        If r.HasFormula Then
            lastFormula = r.Formula
        Else
            lastValue = r.Value
        End If
        r.FormulaR1C1 = String.Format("={0}(""MSFT"",""MINUS_DI"",""14"")", "TechnicalIndicator")
        Dim resultWizard = r.FunctionWizard()
        If Not resultWizard Then retainLastValue(lastFormula, lastValue, r)
    End Sub
    Private Sub btnIndicatorSFast_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles btnIndicatorSFast.OnClick
        Dim r As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        r.ClearFormats()
        Dim lastFormula As String = ""
        Dim lastValue As Object = ""
        If r.HasFormula Then
            lastFormula = r.Formula
        Else
            lastValue = r.Value
        End If
        ' No period argument is passed here, so the function receives two arguments instead of
        ' three. The STOCHSLOWK and BBANDS handlers below follow the same two-argument shape.
        r.FormulaR1C1 = String.Format("={0}(""MSFT"",""STOCHFASTK"")", "TechnicalIndicator")
        Dim resultWizard = r.FunctionWizard()
        If Not resultWizard Then retainLastValue(lastFormula, lastValue, r)
    End Sub

    ''' <summary>
    ''' This mirrors the STOCHFASTK handler, changing only the study code to STOCHSLOWK.
    ''' </summary>
    Private Sub btnIndicatorSSlow_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles btnIndicatorSSlow.OnClick
        Dim r As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        r.ClearFormats()
        Dim lastFormula As String = ""
        Dim lastValue As Object = ""
        If r.HasFormula Then
            lastFormula = r.Formula
        Else
            lastValue = r.Value
        End If
        r.FormulaR1C1 = String.Format("={0}(""MSFT"",""STOCHSLOWK"")", "TechnicalIndicator")
        Dim resultWizard = r.FunctionWizard()
        If Not resultWizard Then retainLastValue(lastFormula, lastValue, r)
    End Sub

    ''' <summary>
    ''' The upper and lower band handlers form a pair whose samples differ in one letter: BBANDSU
    ''' here, BBANDSL in the next handler.
    ''' </summary>
    Private Sub btnIndicatorUpperBollingBand_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles btnIndicatorUpperBollingBand.OnClick
        Dim r As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        r.ClearFormats()
        Dim lastFormula As String = ""
        Dim lastValue As Object = ""
        If r.HasFormula Then
            lastFormula = r.Formula
        Else
            lastValue = r.Value
        End If
        r.FormulaR1C1 = String.Format("={0}(""MSFT"",""BBANDSU"")", "TechnicalIndicator")
        Dim resultWizard = r.FunctionWizard()
        If Not resultWizard Then retainLastValue(lastFormula, lastValue, r)
    End Sub
    ''' <summary>
    ''' This writes =TechnicalIndicator("MSFT","BBANDSL"), the counterpart of the handler above.
    ''' </summary>
    Private Sub btnIndicatorLowerBollingBand_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles btnIndicatorLowerBollingBand.OnClick
        Dim r As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        r.ClearFormats()
        Dim lastFormula As String = ""
        Dim lastValue As Object = ""
        If r.HasFormula Then
            lastFormula = r.Formula
        Else
            lastValue = r.Value
        End If
        r.FormulaR1C1 = String.Format("={0}(""MSFT"",""BBANDSL"")", "TechnicalIndicator")
        Dim resultWizard = r.FunctionWizard()
        If Not resultWizard Then retainLastValue(lastFormula, lastValue, r)
    End Sub
    ''' <summary>
    ''' This handler also fires for AdxRibbonSplitButton34, so a click on either control inserts the
    ''' same PERatio sample.
    ''' </summary>
    Private Sub btnKeyRatioPERatio_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles btnKeyRatioPERatio.OnClick, AdxRibbonSplitButton34.OnClick
        ' r comes from ActiveCell, not from the sender or control arguments, so a click on either
        ' wired control acts on the same cell.
        Dim r As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        r.ClearFormats()
        Dim lastFormula As String = ""
        Dim lastValue As Object = ""
        If r.HasFormula Then
            lastFormula = r.Formula
        Else
            lastValue = r.Value
        End If
        ' This writes =PERatio("MSFT"); the key-ratio handlers that follow all use this
        ' one-argument form.
        r.FormulaR1C1 = String.Format("={0}(""MSFT"")", "PERatio")
        Dim resultWizard = r.FunctionWizard()
        If Not resultWizard Then retainLastValue(lastFormula, lastValue, r)
    End Sub

    Private Sub btnKeyRatioShareOutstanding_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles btnKeyRatioShareOutstanding.OnClick
        Dim r As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        r.ClearFormats()
        Dim lastFormula As String = ""
        Dim lastValue As Object = ""
        If r.HasFormula Then
            lastFormula = r.Formula
        Else
            lastValue = r.Value
        End If
        ' The underscore is part of the function name, so the cell receives
        ' =Shares_Outstanding("MSFT").
        r.FormulaR1C1 = String.Format("={0}(""MSFT"")", "Shares_Outstanding")
        Dim resultWizard = r.FunctionWizard()
        If Not resultWizard Then retainLastValue(lastFormula, lastValue, r)
    End Sub
    Private Sub btnKeyRatioMarketCap_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles btnKeyRatioMarketCap.OnClick
        Dim r As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        r.ClearFormats()
        Dim lastFormula As String = ""
        Dim lastValue As Object = ""
        If r.HasFormula Then
            lastFormula = r.Formula
        Else
            lastValue = r.Value
        End If
        ' This writes =MarketCapitalization("MSFT").
        r.FormulaR1C1 = String.Format("={0}(""MSFT"")", "MarketCapitalization")
        Dim resultWizard = r.FunctionWizard()
        If Not resultWizard Then retainLastValue(lastFormula, lastValue, r)
    End Sub
    Private Sub btnKeyRatioGrossProfitMargin_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles btnKeyRatioGrossProfitMargin.OnClick
        Dim r As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        r.ClearFormats()
        Dim lastFormula As String = ""
        Dim lastValue As Object = ""
        If r.HasFormula Then
            lastFormula = r.Formula
        Else
            lastValue = r.Value
        End If
        ' This writes =GrossMargin("MSFT"); the next handler differs only in the name
        ' ProfitMargin.
        r.FormulaR1C1 = String.Format("={0}(""MSFT"")", "GrossMargin")
        Dim resultWizard = r.FunctionWizard()
        If Not resultWizard Then retainLastValue(lastFormula, lastValue, r)
    End Sub

    Private Sub btnKeyRatioNetProfitMargin_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles btnKeyRatioNetProfitMargin.OnClick
        Dim r As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        r.ClearFormats()
        Dim lastFormula As String = ""
        Dim lastValue As Object = ""
        If r.HasFormula Then
            lastFormula = r.Formula
        Else
            lastValue = r.Value
        End If
        r.FormulaR1C1 = String.Format("={0}(""MSFT"")", "ProfitMargin")
        Dim resultWizard = r.FunctionWizard()
        If Not resultWizard Then retainLastValue(lastFormula, lastValue, r)
    End Sub
    Private Sub btnKeyRatioEPS_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles btnKeyRatioEPS.OnClick
        Dim r As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        r.ClearFormats()
        Dim lastFormula As String = ""
        Dim lastValue As Object = ""
        If r.HasFormula Then
            lastFormula = r.Formula
        Else
            lastValue = r.Value
        End If
        ' This writes =EarningsPerShare("MSFT").
        r.FormulaR1C1 = String.Format("={0}(""MSFT"")", "EarningsPerShare")
        Dim resultWizard = r.FunctionWizard()
        If Not resultWizard Then retainLastValue(lastFormula, lastValue, r)
    End Sub
    Private Sub btnKeyRatioRevenu_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles btnKeyRatioRevenu.OnClick
        Dim r As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        r.ClearFormats()
        Dim lastFormula As String = ""
        Dim lastValue As Object = ""
        If r.HasFormula Then
            lastFormula = r.Formula
        Else
            lastValue = r.Value
        End If
        ' This Revenue call takes only the ticker, with no period argument.
        r.FormulaR1C1 = String.Format("={0}(""MSFT"")", "Revenue")
        Dim resultWizard = r.FunctionWizard()
        If Not resultWizard Then retainLastValue(lastFormula, lastValue, r)
    End Sub
    Private Sub btnKeyRatioDividendRate_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles btnKeyRatioDividendRate.OnClick
        Dim r As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        r.ClearFormats()
        Dim lastFormula As String = ""
        Dim lastValue As Object = ""
        If r.HasFormula Then
            lastFormula = r.Formula
        Else
            lastValue = r.Value
        End If
        ' The dividend-rate and dividend-yield handlers differ only in the last word of the
        ' function name: Rate here, Yield next.
        r.FormulaR1C1 = String.Format("={0}(""MSFT"")", "ForwardAnnualDividendRate")
        Dim resultWizard = r.FunctionWizard()
        If Not resultWizard Then retainLastValue(lastFormula, lastValue, r)
    End Sub
    Private Sub btnKeyRatioDividendYield_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles btnKeyRatioDividendYield.OnClick
        Dim r As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        r.ClearFormats()
        Dim lastFormula As String = ""
        Dim lastValue As Object = ""
        If r.HasFormula Then
            lastFormula = r.Formula
        Else
            lastValue = r.Value
        End If
        r.FormulaR1C1 = String.Format("={0}(""MSFT"")", "ForwardAnnualDividendYield")
        Dim resultWizard = r.FunctionWizard()
        If Not resultWizard Then retainLastValue(lastFormula, lastValue, r)
    End Sub
    Private Sub btnKeyRatioReturnOnAssets_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles btnKeyRatioReturnOnAssets.OnClick
        Dim r As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        r.ClearFormats()
        Dim lastFormula As String = ""
        Dim lastValue As Object = ""
        If r.HasFormula Then
            lastFormula = r.Formula
        Else
            lastValue = r.Value
        End If
        r.FormulaR1C1 = String.Format("={0}(""MSFT"")", "ReturnOnAssets")
        Dim resultWizard = r.FunctionWizard()
        If Not resultWizard Then retainLastValue(lastFormula, lastValue, r)
    End Sub
    Private Sub btnKeyRatioReturnOnCapital_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles btnKeyRatioReturnOnCapital.OnClick
        Dim r As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        r.ClearFormats()
        Dim lastFormula As String = ""
        Dim lastValue As Object = ""
        If r.HasFormula Then
            lastFormula = r.Formula
        Else
            lastValue = r.Value
        End If
        ' This writes =ReturnOnCapital("MSFT"), the same form as ReturnOnAssets above.
        r.FormulaR1C1 = String.Format("={0}(""MSFT"")", "ReturnOnCapital")
        Dim resultWizard = r.FunctionWizard()
        If Not resultWizard Then retainLastValue(lastFormula, lastValue, r)
    End Sub
    Private Sub btnKeyRatioCurrentRatio_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles btnKeyRatioCurrentRatio.OnClick
        Dim r As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        r.ClearFormats()
        Dim lastFormula As String = ""
        Dim lastValue As Object = ""
        ' Formula comes back with English function names and comma separators whatever Excel's
        ' display language, so the saved text does not depend on the user's locale.
        If r.HasFormula Then
            lastFormula = r.Formula
        Else
            lastValue = r.Value
        End If
        ' Excel matches function names without regard to case, so the lowercase name is resolved
        ' the same way as the mixed-case names in the other handlers.
        r.FormulaR1C1 = String.Format("={0}(""MSFT"")", "current_ratio")
        Dim resultWizard = r.FunctionWizard()
        If Not resultWizard Then retainLastValue(lastFormula, lastValue, r)
    End Sub
    Private Sub btnKeyRatioQuickRatio_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles btnKeyRatioQuickRatio.OnClick
        Dim r As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        r.ClearFormats()
        Dim lastFormula As String = ""
        Dim lastValue As Object = ""
        If r.HasFormula Then
            lastFormula = r.Formula
        Else
            lastValue = r.Value
        End If
        ' Like current_ratio above, quick_ratio is written in lowercase with an underscore, giving
        ' =quick_ratio("MSFT").
        r.FormulaR1C1 = String.Format("={0}(""MSFT"")", "quick_ratio")
        Dim resultWizard = r.FunctionWizard()
        If Not resultWizard Then retainLastValue(lastFormula, lastValue, r)
    End Sub
    Private Sub btnKeyRatioPricePerSale_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles btnKeyRatioPricePerSale.OnClick
        Dim r As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        r.ClearFormats()
        Dim lastFormula As String = ""
        Dim lastValue As Object = ""
        If r.HasFormula Then
            lastFormula = r.Formula
        Else
            lastValue = r.Value
        End If
        ' This writes =PricePerSales("MSFT"); PricePerBook in the next handler follows the same
        ' form.
        r.FormulaR1C1 = String.Format("={0}(""MSFT"")", "PricePerSales")
        Dim resultWizard = r.FunctionWizard()
        If Not resultWizard Then retainLastValue(lastFormula, lastValue, r)
    End Sub
    Private Sub btnKeyRatioPricePerBook_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles btnKeyRatioPricePerBook.OnClick
        Dim r As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        r.ClearFormats()
        Dim lastFormula As String = ""
        Dim lastValue As Object = ""
        If r.HasFormula Then
            lastFormula = r.Formula
        Else
            lastValue = r.Value
        End If
        r.FormulaR1C1 = String.Format("={0}(""MSFT"")", "PricePerBook")
        Dim resultWizard = r.FunctionWizard()
        If Not resultWizard Then retainLastValue(lastFormula, lastValue, r)
    End Sub
    Private Sub btnKeyRatioExDividendDate_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles btnKeyRatioExDividendDate.OnClick
        Dim r As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        r.ClearFormats()
        Dim lastFormula As String = ""
        Dim lastValue As Object = ""
        If r.HasFormula Then
            lastFormula = r.Formula
        Else
            lastValue = r.Value
        End If
        ' Ex_DividendDate keeps its underscore, so the written text is =Ex_DividendDate("MSFT").
        r.FormulaR1C1 = String.Format("={0}(""MSFT"")", "Ex_DividendDate")
        Dim resultWizard = r.FunctionWizard()
        ' A cancel here, as in every handler in this region, hands retainLastValue the formula
        ' snapshot first, then the value snapshot, then the cell.
        If Not resultWizard Then retainLastValue(lastFormula, lastValue, r)
    End Sub
#End Region
End Class
