' Ribbon click handlers that put a preset quote or option formula into Excel's active cell and
' then open Excel's function-argument dialog on it, so the user can edit the arguments. Every
' handler follows the same sequence. It clears the cell's formats and remembers the cell's formula
' or value. It then overwrites the cell with a formula named from KeyMetricFlags (or from a
' literal) that has a sample symbol argument, and calls FunctionWizard. When that call yields
' False, retainLastValue writes the remembered content back, so the cell keeps its old content and
' loses only its formats. Option handlers build their arguments from getOptionSymbolValue, getDate
' and getMRoundData.
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports Microsoft.Office.Interop.Excel
Imports NorriRia.Common
Imports KeyMetricFlags = NorriRia.Common.KeyMetricFlags

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    '-----------------------------POPULAR----------------------------
    Private Sub btnPopularLastPrice_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, _
     pressed As Boolean) Handles btnPopularLastPrice.OnClick, AdxRibbonSplitButton30.OnClick
        ' Clicks on btnPopularLastPrice and on AdxRibbonSplitButton30 both run this handler, so
        ' the split button's face inserts the last-price formula. Only the active cell is read and
        ' written, even when several cells are selected.
        Dim cell As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        ' Formats are cleared before the old content is saved and are never put back, so a
        ' cancelled dialog still leaves the cell in General format. Because of this order, a date
        ' cell read below returns its serial number rather than a Date.
        cell.ClearFormats()
        ' existingFormula stays an empty string unless the cell holds a formula. retainLastValue
        ' relies on that emptiness to decide whether to restore a formula or a value.
        Dim existingFormula = ""
        Dim existingValue As Object = ""
        If cell.HasFormula Then
            ' The old formula is read in A1 notation and is later written back through Formula in
            ' the same notation, so its references come back unchanged.
            existingFormula = cell.Formula
        Else
            ' A blank cell yields an empty Value rather than a string, so a later restore writes
            ' that empty value back and the cell stays blank.
            existingValue = cell.Value()
        End If

        ' The old content has to be captured before this line because the assignment replaces it.
        ' The function name is the interpolated text of KeyMetricFlags.Last, and "MSFT" is a
        ' sample argument that the user can change in the dialog. The formula has no cell
        ' references, so writing it through FormulaR1C1 gives the same result as A1 notation.
        cell.FormulaR1C1 = $"={Common.KeyMetricFlags.Last}(""MSFT"")"
        ' FunctionWizard opens Excel's function-argument dialog on the formula just written. Its
        ' result is tested as a Boolean, and a False result sends the saved content back into the
        ' cell.
        Dim formatWithDialogBox = cell.functionwizard()
        If Not formatWithDialogBox Then
            retainLastValue(existingFormula, existingValue, cell)
        End If


    End Sub

    ''' <summary>
    ''' Puts back the content a handler saved before it overwrote the cell. An empty existingFormula
    ''' means the cell held a plain value, so that value is written back; otherwise the saved
    ''' formula text is written back. All parameters are Object, so the member calls on cell are
    ''' late bound.
    ''' </summary>
    Private Sub retainLastValue(existingFormula As Object, existingValue As Object, cell As Object)
        If String.IsNullOrEmpty(existingFormula) Then
            ' String values get a leading apostrophe so that Excel stores them as text. For
            ' example, a saved "00123" comes back as the text 00123 instead of the number 123, and
            ' a saved "=A1" stays text instead of becoming a formula. Numbers, Booleans and the
            ' empty value of a blank cell are written back unchanged.
            cell.Value = If(TypeOf existingValue Is String, "'" & existingValue, existingValue)
        Else
            ' Only the formula text is written back; Excel recalculates its result.
            cell.Formula = existingFormula
        End If
    End Sub


    ''' <summary>
    ''' Runs the same save, overwrite, dialog and restore sequence as the last-price handler, using
    ''' KeyMetricFlags.Ask as the function name.
    ''' </summary>
    Private Sub btnPopularAskPrice_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, _
     pressed As Boolean) Handles btnPopularAskPrice.OnClick
        Dim cell As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim existingFormula = ""
        Dim existingValue As Object = ""
        If cell.HasFormula Then
            existingFormula = cell.Formula
        Else
            existingValue = cell.Value()
        End If
        cell.FormulaR1C1 = $"={Common.KeyMetricFlags.Ask}(""MSFT"")"
        Dim formatWithDialogBox = cell.functionwizard()
        If Not formatWithDialogBox Then
            retainLastValue(existingFormula, existingValue, cell)
        End If
    End Sub

    ''' <summary>
    ''' Runs the same sequence with KeyMetricFlags.Bid as the function name.
    ''' </summary>
    Private Sub btnPopularBidPrice_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, _
     pressed As Boolean) Handles btnPopularBidPrice.OnClick
        Dim cell As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim existingFormula = ""
        Dim existingValue As Object = ""
        If cell.HasFormula Then
            existingFormula = cell.Formula
        Else
            existingValue = cell.Value()
        End If
        cell.FormulaR1C1 = $"={Common.KeyMetricFlags.Bid}(""MSFT"")"
        Dim formatWithDialogBox = cell.functionwizard()
        If Not formatWithDialogBox Then
            retainLastValue(existingFormula, existingValue, cell)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the last, ask and bid handlers above, this handler takes its function name from a
    ''' QM_Stream_ member (QM_Stream_Open) instead of a plain member.
    ''' </summary>
    Private Sub btnPopularOpenPrice_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, _
     pressed As Boolean) Handles btnPopularOpenPrice.OnClick
        Dim cell As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim existingFormula = ""
        Dim existingValue As Object = ""
        If cell.HasFormula Then
            existingFormula = cell.Formula
        Else
            existingValue = cell.Value()
        End If
        cell.FormulaR1C1 = $"={Common.KeyMetricFlags.QM_Stream_Open}(""MSFT"")"
        Dim formatWithDialogBox = cell.functionwizard()
        If Not formatWithDialogBox Then
            retainLastValue(existingFormula, existingValue, cell)
        End If
    End Sub

    ''' <summary>
    ''' Runs the same sequence with KeyMetricFlags.Change as the function name.
    ''' </summary>
    Private Sub btnPopularChange_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, _
      pressed As Boolean) Handles btnPopularChange.OnClick
        Dim cell As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim existingFormula = ""
        Dim existingValue As Object = ""
        If cell.HasFormula Then
            existingFormula = cell.Formula
        Else
            existingValue = cell.Value()
        End If
        cell.FormulaR1C1 = $"={Common.KeyMetricFlags.Change}(""MSFT"")"
        Dim formatWithDialogBox = cell.functionwizard()
        If Not formatWithDialogBox Then
            retainLastValue(existingFormula, existingValue, cell)
        End If
    End Sub
    ''' <summary>
    ''' The function name here is the literal "Change_PercentChange" and is not read from
    ''' KeyMetricFlags, so renaming a KeyMetricFlags member does not change what this button
    ''' inserts.
    ''' </summary>
    Private Sub btnPopularChangePercent_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, _
       pressed As Boolean) Handles btnPopularChangePercent.OnClick
        Dim cell As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim existingFormula = ""
        Dim existingValue As Object = ""
        If cell.HasFormula Then
            existingFormula = cell.Formula
        Else
            existingValue = cell.Value()
        End If
        ' Interpolating a string literal inserts its text as it is, so this line produces
        ' =Change_PercentChange("MSFT").
        cell.FormulaR1C1 = $"={"Change_PercentChange"}(""MSFT"")"
        Dim formatWithDialogBox = cell.functionwizard()
        If Not formatWithDialogBox Then
            retainLastValue(existingFormula, existingValue, cell)
        End If
    End Sub
    ''' <summary>
    ''' Runs the same sequence with KeyMetricFlags.Volume as the function name.
    ''' </summary>
    Private Sub btnPopularVolume_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, _
      pressed As Boolean) Handles btnPopularVolume.OnClick
        Dim cell As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim existingFormula = ""
        Dim existingValue As Object = ""
        If cell.HasFormula Then
            existingFormula = cell.Formula
        Else
            existingValue = cell.Value()
        End If
        cell.FormulaR1C1 = $"={Common.KeyMetricFlags.Volume}(""MSFT"")"
        Dim formatWithDialogBox = cell.functionwizard()
        If Not formatWithDialogBox Then
            retainLastValue(existingFormula, existingValue, cell)
        End If
    End Sub
    ''' <summary>
    ''' Runs the same sequence with KeyMetricFlags.PreviousClose as the function name.
    ''' </summary>
    Private Sub btnPopularPreviouseClose_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, _
      pressed As Boolean) Handles btnPopularPreviouseClose.OnClick
        Dim cell As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim existingFormula = ""
        Dim existingValue As Object = ""
        If cell.HasFormula Then
            existingFormula = cell.Formula
        Else
            existingValue = cell.Value()
        End If
        cell.FormulaR1C1 = $"={Common.KeyMetricFlags.PreviousClose}(""MSFT"")"
        Dim formatWithDialogBox = cell.functionwizard()
        If Not formatWithDialogBox Then
            retainLastValue(existingFormula, existingValue, cell)
        End If
    End Sub
    ''' <summary>
    ''' Uses QM_Stream_Last, which is a different member from the KeyMetricFlags.Last used by the
    ''' popular last-price handler.
    ''' </summary>
    Private Sub btnPopularRealTimestreamingLprice_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, _
      pressed As Boolean) Handles btnPopularRealTimestreamingLprice.OnClick
        Dim cell As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim existingFormula = ""
        Dim existingValue As Object = ""
        If cell.HasFormula Then
            existingFormula = cell.Formula
        Else
            existingValue = cell.Value()
        End If
        cell.FormulaR1C1 = $"={Common.KeyMetricFlags.QM_Stream_Last}(""MSFT"")"
        Dim formatWithDialogBox = cell.functionwizard()
        If Not formatWithDialogBox Then
            retainLastValue(existingFormula, existingValue, cell)
        End If
    End Sub
    ''' <summary>
    ''' Runs the same sequence with KeyMetricFlags.QM_Stream_Bid as the function name.
    ''' </summary>
    Private Sub btnPopularRealTimestreamingBprice_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, _
      pressed As Boolean) Handles btnPopularRealTimestreamingBprice.OnClick
        Dim cell As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim existingFormula = ""
        Dim existingValue As Object = ""
        If cell.HasFormula Then
            existingFormula = cell.Formula
        Else
            existingValue = cell.Value()
        End If
        cell.FormulaR1C1 = $"={Common.KeyMetricFlags.QM_Stream_Bid}(""MSFT"")"
        Dim formatWithDialogBox = cell.functionwizard()
        If Not formatWithDialogBox Then
            retainLastValue(existingFormula, existingValue, cell)
        End If
    End Sub
    ''' <summary>
    ''' Runs the same sequence with KeyMetricFlags.QM_Stream_Ask as the function name.
    ''' </summary>
    Private Sub btnPopularRealTimestreamingAskprice_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, _
     pressed As Boolean) Handles btnPopularRealTimestreamingAskprice.OnClick
        Dim cell As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim existingFormula = ""
        Dim existingValue As Object = ""
        If cell.HasFormula Then
            existingFormula = cell.Formula
        Else
            existingValue = cell.Value()
        End If
        cell.FormulaR1C1 = $"={Common.KeyMetricFlags.QM_Stream_Ask}(""MSFT"")"
        Dim formatWithDialogBox = cell.functionwizard()
        If Not formatWithDialogBox Then
            retainLastValue(existingFormula, existingValue, cell)
        End If
    End Sub
    ''' <summary>
    ''' The high-price button takes its function name from QM_Stream_High; it has no plain
    ''' counterpart in this file.
    ''' </summary>
    Private Sub btnPopularHighPrice_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, _
      pressed As Boolean) Handles btnPopularHighPrice.OnClick
        Dim cell As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim existingFormula = ""
        Dim existingValue As Object = ""
        If cell.HasFormula Then
            existingFormula = cell.Formula
        Else
            existingValue = cell.Value()
        End If
        cell.FormulaR1C1 = $"={Common.KeyMetricFlags.QM_Stream_High}(""MSFT"")"
        Dim formatWithDialogBox = cell.functionwizard()
        If Not formatWithDialogBox Then
            retainLastValue(existingFormula, existingValue, cell)
        End If
    End Sub
    ''' <summary>
    ''' Runs the same sequence with KeyMetricFlags.QM_Stream_Low as the function name.
    ''' </summary>
    Private Sub btnPopularLowprice_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, _
      pressed As Boolean) Handles btnPopularLowprice.OnClick
        Dim cell As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim existingFormula = ""
        Dim existingValue As Object = ""
        If cell.HasFormula Then
            existingFormula = cell.Formula
        Else
            existingValue = cell.Value()
        End If
        cell.FormulaR1C1 = $"={Common.KeyMetricFlags.QM_Stream_Low}(""MSFT"")"
        Dim formatWithDialogBox = cell.functionwizard()
        If Not formatWithDialogBox Then
            retainLastValue(existingFormula, existingValue, cell)
        End If
    End Sub
    ''' <summary>
    ''' Runs the same sequence with KeyMetricFlags.QM_Stream_PreMarketChange as the function name.
    ''' </summary>
    Private Sub btnPopularPreMarcketChange_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, _
      pressed As Boolean) Handles btnPopularPreMarcketChange.OnClick
        Dim cell As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim existingFormula = ""
        Dim existingValue As Object = ""
        If cell.HasFormula Then
            existingFormula = cell.Formula
        Else
            existingValue = cell.Value()
        End If
        cell.FormulaR1C1 = $"={Common.KeyMetricFlags.QM_Stream_PreMarketChange}(""MSFT"")"
        Dim formatWithDialogBox = cell.functionwizard()
        If Not formatWithDialogBox Then
            retainLastValue(existingFormula, existingValue, cell)
        End If
    End Sub

    ''' <summary>
    ''' Like the percent-change handler above, this one writes a literal function name, so it
    ''' follows no rename in KeyMetricFlags. Its post-market counterpart below reads its name from
    ''' KeyMetricFlags instead.
    ''' </summary>
    Private Sub btnPopularPreMarcketChangePercent_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, _
      pressed As Boolean) Handles btnPopularPreMarcketChangePercent.OnClick
        Dim cell As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim existingFormula = ""
        Dim existingValue As Object = ""
        If cell.HasFormula Then
            existingFormula = cell.Formula
        Else
            existingValue = cell.Value()
        End If
        cell.FormulaR1C1 = $"={"QM_Stream_PreMarketPercentChange"}(""MSFT"")"
        Dim formatWithDialogBox = cell.functionwizard()
        If Not formatWithDialogBox Then
            retainLastValue(existingFormula, existingValue, cell)
        End If
    End Sub

    ''' <summary>
    ''' Runs the same sequence with KeyMetricFlags.QM_Stream_PostMarketChange as the function name.
    ''' </summary>
    Private Sub btnPopularPostMarcketChange_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, _
      pressed As Boolean) Handles btnPopularPostMarcketChange.OnClick
        Dim cell As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim existingFormula = ""
        Dim existingValue As Object = ""
        If cell.HasFormula Then
            existingFormula = cell.Formula
        Else
            existingValue = cell.Value()
        End If
        cell.FormulaR1C1 = $"={Common.KeyMetricFlags.QM_Stream_PostMarketChange}(""MSFT"")"
        Dim formatWithDialogBox = cell.functionwizard()
        If Not formatWithDialogBox Then
            retainLastValue(existingFormula, existingValue, cell)
        End If
    End Sub
    ''' <summary>
    ''' Runs the same sequence with KeyMetricFlags.QM_Stream_PostMarketPercentChange as the function
    ''' name.
    ''' </summary>
    Private Sub btnPopularPostMarcketChangePercent_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, _
      pressed As Boolean) Handles btnPopularPostMarcketChangePercent.OnClick
        Dim cell As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim existingFormula = ""
        Dim existingValue As Object = ""
        If cell.HasFormula Then
            existingFormula = cell.Formula
        Else
            existingValue = cell.Value()
        End If
        cell.FormulaR1C1 = $"={Common.KeyMetricFlags.QM_Stream_PostMarketPercentChange}(""MSFT"")"
        Dim formatWithDialogBox = cell.functionwizard()
        If Not formatWithDialogBox Then
            retainLastValue(existingFormula, existingValue, cell)
        End If
    End Sub

    '----------------------------------OPTION BUTTONS------------------------------------
    Private Sub btnOptionOptionSymbol_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, _
      pressed As Boolean) Handles btnOptionOptionSymbol.OnClick, AdxRibbonSplitButton31.OnClick
        ' Clicks on btnOptionOptionSymbol and on AdxRibbonSplitButton31 both run this handler.
        Dim cell As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim existingFormula = ""
        Dim existingValue As Object = ""
        If cell.HasFormula Then
            existingFormula = cell.Formula
        Else
            existingValue = cell.Value()
        End If
        ' Builds a four-argument call to the function named by KeyMetricFlags.OptionSymbol. The
        ' arguments are "MSFT", the text from getDate() in quotes, the literal "c", and
        ' getMRoundData() spliced in without quotes, so that last argument is read as a number or
        ' expression rather than text. The getDate text sits between quotes without escaping, so
        ' it must not contain a double quote, or the formula cannot be parsed.
        cell.FormulaR1C1 = $"={Common.KeyMetricFlags.OptionSymbol}(""MSFT"",""" & getDate() & """,""c""," & getMRoundData() & ")"
        Dim formatWithDialogBox = cell.functionwizard()
        If Not formatWithDialogBox Then
            retainLastValue(existingFormula, existingValue, cell)
        End If
    End Sub
    ''' <summary>
    ''' Option handlers follow the same save, overwrite, dialog and restore sequence, but they quote
    ''' a symbol from getOptionSymbolValue instead of "MSFT".
    ''' </summary>
    Private Sub btnOptionLastPrice_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, _
     pressed As Boolean) Handles btnOptionLastPrice.OnClick
        Dim cell As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim existingFormula = ""
        Dim existingValue As Object = ""
        If cell.HasFormula Then
            existingFormula = cell.Formula
        Else
            existingValue = cell.Value()
        End If
        ' The symbol is fetched only after the old content has been saved, and it is placed
        ' between double quotes without escaping. It must therefore not contain a double quote, or
        ' Excel will reject the formula assignment.
        Dim optionSymbol = getOptionSymbolValue()
        cell.FormulaR1C1 = $"={Common.KeyMetricFlags.QM_Stream_Last}(""" & optionSymbol & """)"
        Dim formatWithDialogBox = cell.functionwizard()
        If Not formatWithDialogBox Then
            retainLastValue(existingFormula, existingValue, cell)
        End If
    End Sub
    ''' <summary>
    ''' Runs the option sequence with KeyMetricFlags.QM_Stream_Bid as the function name.
    ''' </summary>
    Private Sub btnOptionBidPrice_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, _
         pressed As Boolean) Handles btnOptionBidPrice.OnClick
        Dim cell As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim existingFormula = ""
        Dim existingValue As Object = ""
        If cell.HasFormula Then
            existingFormula = cell.Formula
        Else
            existingValue = cell.Value()
        End If
        Dim optionSymbol = getOptionSymbolValue()
        cell.FormulaR1C1 = $"={Common.KeyMetricFlags.QM_Stream_Bid}(""" & optionSymbol & """)"
        Dim formatWithDialogBox = cell.functionwizard()
        If Not formatWithDialogBox Then
            retainLastValue(existingFormula, existingValue, cell)
        End If
    End Sub
    ''' <summary>
    ''' Runs the option sequence with KeyMetricFlags.QM_Stream_Ask as the function name.
    ''' </summary>
    Private Sub btnOptionAskPrice_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, _
     pressed As Boolean) Handles btnOptionAskPrice.OnClick
        Dim cell As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim existingFormula = ""
        Dim existingValue As Object = ""
        If cell.HasFormula Then
            existingFormula = cell.Formula
        Else
            existingValue = cell.Value()
        End If
        Dim optionSymbol = getOptionSymbolValue()
        cell.FormulaR1C1 = $"={Common.KeyMetricFlags.QM_Stream_Ask}(""" & optionSymbol & """)"
        Dim formatWithDialogBox = cell.functionwizard()
        If Not formatWithDialogBox Then
            retainLastValue(existingFormula, existingValue, cell)
        End If
    End Sub
    ''' <summary>
    ''' Runs the option sequence with KeyMetricFlags.QM_Stream_Open as the function name.
    ''' </summary>
    Private Sub btnOptionOpenPrice_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, _
     pressed As Boolean) Handles btnOptionOpenPrice.OnClick
        Dim cell As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim existingFormula = ""
        Dim existingValue As Object = ""
        If cell.HasFormula Then
            existingFormula = cell.Formula
        Else
            existingValue = cell.Value()
        End If
        Dim optionSymbol = getOptionSymbolValue()
        cell.FormulaR1C1 = $"={Common.KeyMetricFlags.QM_Stream_Open}(""" & optionSymbol & """)"
        Dim formatWithDialogBox = cell.functionwizard()
        If Not formatWithDialogBox Then
            retainLastValue(existingFormula, existingValue, cell)
        End If
    End Sub
    ''' <summary>
    ''' The option change handler uses QM_Stream_Change, whereas the popular change button uses the
    ''' plain KeyMetricFlags.Change.
    ''' </summary>
    Private Sub btnOptionChange_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, _
  pressed As Boolean) Handles btnOptionChange.OnClick
        Dim cell As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim existingFormula = ""
        Dim existingValue As Object = ""
        If cell.HasFormula Then
            existingFormula = cell.Formula
        Else
            existingValue = cell.Value()
        End If
        Dim optionSymbol = getOptionSymbolValue()
        cell.FormulaR1C1 = $"={Common.KeyMetricFlags.QM_Stream_Change}(""" & optionSymbol & """)"
        Dim formatWithDialogBox = cell.functionwizard()
        If Not formatWithDialogBox Then
            retainLastValue(existingFormula, existingValue, cell)
        End If
    End Sub
    ''' <summary>
    ''' Percent change for options reads QM_Stream_PercentageChange from KeyMetricFlags, unlike the
    ''' popular button, which writes a literal name.
    ''' </summary>
    Private Sub btnOptionChangePercent_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, _
  pressed As Boolean) Handles btnOptionChangePercent.OnClick
        Dim cell As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim existingFormula = ""
        Dim existingValue As Object = ""
        If cell.HasFormula Then
            existingFormula = cell.Formula
        Else
            existingValue = cell.Value()
        End If
        Dim optionSymbol = getOptionSymbolValue()
        cell.FormulaR1C1 = $"={Common.KeyMetricFlags.QM_Stream_PercentageChange}(""" & optionSymbol & """)"
        Dim formatWithDialogBox = cell.functionwizard()
        If Not formatWithDialogBox Then
            retainLastValue(existingFormula, existingValue, cell)
        End If
    End Sub
    ''' <summary>
    ''' Runs the option sequence with KeyMetricFlags.QM_Stream_Volume as the function name.
    ''' </summary>
    Private Sub btnOptionVolume_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, _
  pressed As Boolean) Handles btnOptionVolume.OnClick
        Dim cell As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim existingFormula = ""
        Dim existingValue As Object = ""
        If cell.HasFormula Then
            existingFormula = cell.Formula
        Else
            existingValue = cell.Value()
        End If
        Dim optionSymbol = getOptionSymbolValue()
        cell.FormulaR1C1 = $"={Common.KeyMetricFlags.QM_Stream_Volume}(""" & optionSymbol & """)"
        Dim formatWithDialogBox = cell.functionwizard()
        If Not formatWithDialogBox Then
            retainLastValue(existingFormula, existingValue, cell)
        End If
    End Sub
    ''' <summary>
    ''' Runs the option sequence with KeyMetricFlags.QM_Stream_PreviousClose, whereas the popular
    ''' previous-close button uses the plain PreviousClose member.
    ''' </summary>
    Private Sub btnOptionPreviouseClose_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, _
          pressed As Boolean) Handles btnOptionPreviouseClose.OnClick
        Dim cell As Microsoft.Office.Interop.Excel.Range = ExcelApp.ActiveCell
        cell.ClearFormats()
        Dim existingFormula = ""
        Dim existingValue As Object = ""
        If cell.HasFormula Then
            existingFormula = cell.Formula
        Else
            existingValue = cell.Value()
        End If
        Dim optionSymbol = getOptionSymbolValue()
        cell.FormulaR1C1 = $"={Common.KeyMetricFlags.QM_Stream_PreviousClose}(""" & optionSymbol & """)"
        Dim formatWithDialogBox = cell.functionwizard()
        If Not formatWithDialogBox Then
            retainLastValue(existingFormula, existingValue, cell)
        End If
    End Sub

End Class
