' Computes technical indicators and candlestick-pattern flags for the current quote series by
' passing price columns to the TA-Lib Core functions. Each function reads a two-dimensional array
' from OHLCDoubleData, copies four of its columns into separate Double arrays and reverses them.
' It then runs one Core calculation over the whole range and reverses the result, so output index
' k lines up with quote row k. The volume-based functions also read column 0 of VolumeDoubleData
' and reverse it the same way, so its rows stay paired with the prices. Parameters are fixed
' values when My.Settings.UseDefaultValuesforTech is set, and come from an input box otherwise.
' Output arrays hold the row count minus the Core lookback, so the last lookback rows of the quote
' array get no result.
Imports AddinExpress.XL
Imports ddfplus
Imports EO.WebBrowser
Imports System.Math
Imports System.Web
Imports System.Web.HttpUtility
Imports TicTacTec.TA.Library
Imports QuoteMedia.Streamer.Client
Imports Newtonsoft.Json.Linq
Imports System.Xml.XPath
Imports System.Security.Permissions
Imports NorriRia.Common
Imports Newtonsoft.Json
Imports DevExpress.XtraEditors
Imports Microsoft.Office.Interop
Imports DevExpress.Utils
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.Controls
Imports Microsoft.Office.Interop.Excel
Imports NorriRia.Forms
Imports DevExpress.XtraCharts
Imports ExcelAddIn1
Imports MathNet

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Returns a Double array of ADX values for the chosen period. Column 3 of the quote array,
    ''' held in openPriceD, is what reaches the close input of Core.Adx, and columns 1 and 2 feed
    ''' high and low.
    ''' </summary>
    Public Function AverageDirectionalMovement()
        Dim retCode As Core.RetCode
        Dim quoteArray As Array = OHLCDoubleData(Nothing, False)
        Dim closePriceD(quoteArray.GetUpperBound(0)) As Double
        For i = 0 To UBound(quoteArray, 1)
            closePriceD(i) = quoteArray(i, 0)
        Next

        Dim highPriceD(quoteArray.GetUpperBound(0)) As Double
        For i = 0 To UBound(quoteArray, 1)
            highPriceD(i) = quoteArray(i, 1)
        Next
        Dim lowPriceD(quoteArray.GetUpperBound(0)) As Double
        For i = 0 To UBound(quoteArray, 1)
            lowPriceD(i) = quoteArray(i, 2)
        Next
        Dim openPriceD(quoteArray.GetUpperBound(0)) As Double
        For i = 0 To UBound(quoteArray, 1)
            openPriceD(i) = quoteArray(i, 3)
        Next

        ' The calculation runs on the rows in reverse order. All four arrays must be reversed
        ' together, or bars would no longer pair up by index.
        Array.Reverse(openPriceD)
        Array.Reverse(closePriceD)
        Array.Reverse(highPriceD)
        Array.Reverse(lowPriceD)

        ' Volume is reversed like the prices, so index i of volumeD pairs with index i of the
        ' price arrays. This holds only when both sources list their rows in the same order.
        Dim volumeArray As Array = VolumeDoubleData()
        Dim volumeD(volumeArray.GetUpperBound(0)) As Double
        For i = 0 To UBound(volumeArray, 1)
            volumeD(i) = volumeArray(i, 0)
        Next
        Array.Reverse(volumeD)

        Dim timeperiod As Integer
        If My.Settings.UseDefaultValuesforTech = True Then
            timeperiod = 14
        Else
            ' VB's InputBox returns a string that is converted to Integer on assignment, so an
            ' answer that is not numeric throws here.
            timeperiod = InputBox("Time Period", , 14)
        End If

        Dim outbegin As Integer
        Dim outnbelement As Integer

        ' The upper bound is the last row index minus the lookback, which gives the row count
        ' minus the lookback in slots. That is how many values the library writes when started at
        ' 0. For 100 rows and a lookback of 27, out runs from 0 to 72. With fewer rows than the
        ' lookback the bound drops below -1, and the array cannot be created.
        Dim out(UBound(quoteArray, 1) - Core.AdxLookback(timeperiod)) As Double
        ' Start index 0 and end index UBound cover every row. The first result, for reversed index
        ' lookback, is written to out(0), and outbegin receives that index.
        retCode = Core.Adx(0, (UBound(quoteArray, 1)), highPriceD, lowPriceD, openPriceD, timeperiod, outbegin, outnbelement, out)
        If retCode <> Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & retCode.ToString())
        ' Reversing back puts the value for the last reversed row, which is quote row 0, at
        ' out(0). With 10 rows and a lookback of 2, out(0) to out(7) match quote rows 0 to 7, and
        ' rows 8 and 9 get no value.
        Array.Reverse(out)
        Return (out)
    End Function
    ''' <summary>
    ''' Returns a Double array of the Chaikin A/D oscillator: the fast minus the slow exponential
    ''' average of the accumulation/distribution line. The periods default to 3 and 10.
    ''' </summary>
    Public Function ChaikinADOscillator()
        Dim retCode As Core.RetCode
        Dim quoteArray As Array = OHLCDoubleData(Nothing, False)
        Dim closePriceD(quoteArray.GetUpperBound(0)) As Double
        For i = 0 To UBound(quoteArray, 1)
            closePriceD(i) = quoteArray(i, 0)
        Next

        Dim highPriceD(quoteArray.GetUpperBound(0)) As Double
        For i = 0 To UBound(quoteArray, 1)
            highPriceD(i) = quoteArray(i, 1)
        Next
        Dim lowPriceD(quoteArray.GetUpperBound(0)) As Double
        For i = 0 To UBound(quoteArray, 1)
            lowPriceD(i) = quoteArray(i, 2)
        Next
        Dim openPriceD(quoteArray.GetUpperBound(0)) As Double
        For i = 0 To UBound(quoteArray, 1)
            openPriceD(i) = quoteArray(i, 3)
        Next

        Array.Reverse(openPriceD)
        Array.Reverse(closePriceD)
        Array.Reverse(highPriceD)
        Array.Reverse(lowPriceD)

        Dim volumeArray As Array = VolumeDoubleData()
        Dim volumeD(volumeArray.GetUpperBound(0)) As Double
        For i = 0 To UBound(volumeArray, 1)
            volumeD(i) = volumeArray(i, 0)
        Next
        Array.Reverse(volumeD)

        Dim slowperiod, fastperiod As Integer
        If My.Settings.UseDefaultValuesforTech = True Then
            fastperiod = 3
            slowperiod = 10
        Else
            ' Both answers go through the same string-to-Integer conversion as the ADX period, and
            ' the fast period is asked first.
            fastperiod = InputBox("Fast period", , 3)
            slowperiod = InputBox("Slow period", , 10)
        End If

        Dim outbegin As Integer
        Dim outnbelement As Integer

        ' AdOscLookback depends on both periods, so the output size follows whatever the user
        ' entered.
        Dim out(UBound(quoteArray, 1) - Core.AdOscLookback(fastperiod, slowperiod)) As Double
        ' volumeD is read up to the same end index as the prices, so VolumeDoubleData must supply
        ' at least as many rows as the quote array.
        retCode = Core.AdOsc(0, (UBound(quoteArray, 1)), highPriceD, lowPriceD, openPriceD, volumeD, fastperiod, slowperiod, outbegin, outnbelement, out)
        If retCode <> Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & retCode.ToString())
        Array.Reverse(out)
        Return (out)
    End Function
    ''' <summary>
    ''' Returns a Double array of the cumulative accumulation/distribution line, which takes no
    ''' parameters. The sum builds up in reversed order, so after the final reversal the value at
    ''' quote row k sums the contributions of rows k through the last row.
    ''' </summary>
    Public Function ChaikinADLine()
        Dim retCode As Core.RetCode
        Dim quoteArray As Array = OHLCDoubleData(Nothing, False)
        Dim closePriceD(quoteArray.GetUpperBound(0)) As Double
        For i = 0 To UBound(quoteArray, 1)
            closePriceD(i) = quoteArray(i, 0)
        Next

        Dim highPriceD(quoteArray.GetUpperBound(0)) As Double
        For i = 0 To UBound(quoteArray, 1)
            highPriceD(i) = quoteArray(i, 1)
        Next
        Dim lowPriceD(quoteArray.GetUpperBound(0)) As Double
        For i = 0 To UBound(quoteArray, 1)
            lowPriceD(i) = quoteArray(i, 2)
        Next
        Dim openPriceD(quoteArray.GetUpperBound(0)) As Double
        For i = 0 To UBound(quoteArray, 1)
            openPriceD(i) = quoteArray(i, 3)
        Next

        Array.Reverse(openPriceD)
        Array.Reverse(closePriceD)
        Array.Reverse(highPriceD)
        Array.Reverse(lowPriceD)

        Dim volumeArray As Array = VolumeDoubleData()
        Dim volumeD(volumeArray.GetUpperBound(0)) As Double
        For i = 0 To UBound(volumeArray, 1)
            volumeD(i) = volumeArray(i, 0)
        Next
        Array.Reverse(volumeD)


        Dim outbegin As Integer
        Dim outnbelement As Integer

        ' Core.AdLookback is read as a property because it takes no period argument.
        Dim out(UBound(quoteArray, 1) - Core.AdLookback) As Double
        retCode = Core.Ad(0, (UBound(quoteArray, 1)), highPriceD, lowPriceD, openPriceD, volumeD, outbegin, outnbelement, out)
        Array.Reverse(out)
        Return (out)
    End Function
    ''' <summary>
    ''' Returns an Integer array of Three Outside Up/Down flags: +100 for the bullish form, -100 for
    ''' the bearish form and 0 where neither appears. Column 0 feeds open and column 3 feeds close,
    ''' the same column the indicator functions send to close.
    ''' </summary>
    Public Function ThreeOutsideUpDown()

        Dim quoteArray As Array = OHLCDoubleData(Nothing, False)
        Dim openPriceD(quoteArray.GetUpperBound(0)) As Double
        For i = 0 To UBound(quoteArray, 1)
            openPriceD(i) = quoteArray(i, 0)
        Next

        Dim highPriceD(quoteArray.GetUpperBound(0)) As Double
        For i = 0 To UBound(quoteArray, 1)
            highPriceD(i) = quoteArray(i, 1)
        Next
        Dim lowPriceD(quoteArray.GetUpperBound(0)) As Double
        For i = 0 To UBound(quoteArray, 1)
            lowPriceD(i) = quoteArray(i, 2)
        Next
        Dim closePriceD(quoteArray.GetUpperBound(0)) As Double
        For i = 0 To UBound(quoteArray, 1)
            closePriceD(i) = quoteArray(i, 3)
        Next

        Array.Reverse(closePriceD)
        Array.Reverse(openPriceD)
        Array.Reverse(highPriceD)
        Array.Reverse(lowPriceD)
        Dim outCodeUD() As Integer
        Dim retCode As Core.RetCode

        ReDim outCodeUD(UBound(quoteArray, 1) - Core.Cdl3OutsideLookback)
        ' Literal zeros are passed for the begin-index and element-count outputs, so those results
        ' are discarded. The flags still start at outCodeUD(0) and line up after the reversal.
        retCode = Core.Cdl3Outside(0, UBound(quoteArray, 1), openPriceD, highPriceD, lowPriceD, closePriceD, 0, 0, outCodeUD)
        Array.Reverse(outCodeUD)
        Return outCodeUD
    End Function
    ''' <summary>
    ''' Returns an Integer array of Dark Cloud Cover flags. The penetration is the fraction of the
    ''' first candle's body that the second candle's close must reach into, with a default of 0.3.
    ''' </summary>
    Public Function DarkCloudColor()

        Dim quoteArray As Array = OHLCDoubleData(Nothing, False)
        Dim openPriceD(quoteArray.GetUpperBound(0)) As Double
        For i = 0 To UBound(quoteArray, 1)
            openPriceD(i) = quoteArray(i, 0)
        Next

        Dim highPriceD(quoteArray.GetUpperBound(0)) As Double
        For i = 0 To UBound(quoteArray, 1)
            highPriceD(i) = quoteArray(i, 1)
        Next
        Dim lowPriceD(quoteArray.GetUpperBound(0)) As Double
        For i = 0 To UBound(quoteArray, 1)
            lowPriceD(i) = quoteArray(i, 2)
        Next
        Dim closePriceD(quoteArray.GetUpperBound(0)) As Double
        For i = 0 To UBound(quoteArray, 1)
            closePriceD(i) = quoteArray(i, 3)
        Next

        Array.Reverse(closePriceD)
        Array.Reverse(openPriceD)
        Array.Reverse(highPriceD)
        Array.Reverse(lowPriceD)
        Dim outCodeUD() As Integer
        Dim retCode As Core.RetCode
        Dim penetr As Double
        If My.Settings.UseDefaultValuesforTech = True Then
            penetr = 0.3
        Else
            ' Excel's InputBox result is converted to Double on assignment, so an answer that is
            ' not numeric throws here, and Cancel, which returns False, ends the job.
            Dim answer As Object = ExcelApp.InputBox("What penetration level", "NorriRia", 0.3)
            If TypeOf answer Is Boolean Then Throw New Exception("Incorrect inputs, try again.")
            penetr = answer
        End If

        ' The lookback is computed with the same penetration that goes to the calculation, so the
        ' array size matches the library's output count.
        ReDim outCodeUD(UBound(quoteArray, 1) - Core.CdlDarkCloudCoverLookback(penetr))
        retCode = Core.CdlDarkCloudCover(0, UBound(quoteArray, 1), openPriceD, highPriceD, lowPriceD, closePriceD, penetr, 0, 0, outCodeUD)
        Array.Reverse(outCodeUD)
        Return outCodeUD
    End Function
    ''' <summary>
    ''' Returns an Integer array of Evening Star flags. It uses the same penetration prompt, default
    ''' and Cancel handling as DarkCloudColor.
    ''' </summary>
    Public Function EveningStar()

        Dim quoteArray As Array = OHLCDoubleData(Nothing, False)
        Dim openPriceD(quoteArray.GetUpperBound(0)) As Double
        For i = 0 To UBound(quoteArray, 1)
            openPriceD(i) = quoteArray(i, 0)
        Next

        Dim highPriceD(quoteArray.GetUpperBound(0)) As Double
        For i = 0 To UBound(quoteArray, 1)
            highPriceD(i) = quoteArray(i, 1)
        Next
        Dim lowPriceD(quoteArray.GetUpperBound(0)) As Double
        For i = 0 To UBound(quoteArray, 1)
            lowPriceD(i) = quoteArray(i, 2)
        Next
        Dim closePriceD(quoteArray.GetUpperBound(0)) As Double
        For i = 0 To UBound(quoteArray, 1)
            closePriceD(i) = quoteArray(i, 3)
        Next

        Array.Reverse(closePriceD)
        Array.Reverse(openPriceD)
        Array.Reverse(highPriceD)
        Array.Reverse(lowPriceD)
        Dim outCodeUD() As Integer
        Dim retCode As Core.RetCode
        Dim penetr As Double
        If My.Settings.UseDefaultValuesforTech = True Then
            penetr = 0.3
        Else
            Dim answer As Object = ExcelApp.InputBox("What penetration level", "NorriRia", 0.3)
            If TypeOf answer Is Boolean Then Throw New Exception("Incorrect inputs, try again.")
            penetr = answer
        End If
        ' The size must come from CdlEveningStarLookback with this penetration, because the
        ' three-candle pattern has its own offset.
        ReDim outCodeUD(UBound(quoteArray, 1) - Core.CdlEveningStarLookback(penetr))

        retCode = Core.CdlEveningStar(0, UBound(quoteArray, 1), openPriceD, highPriceD, lowPriceD, closePriceD, penetr, 0, 0, outCodeUD)
        Array.Reverse(outCodeUD)

        Return outCodeUD
    End Function
    ''' <summary>
    ''' Returns an Integer array of Harami Cross flags, positive for the bullish form and negative
    ''' for the bearish form. It takes no parameter, so no prompt appears even when defaults are
    ''' off.
    ''' </summary>
    Public Function HaramiCross()

        Dim quoteArray As Array = OHLCDoubleData(Nothing, False)
        Dim openPriceD(quoteArray.GetUpperBound(0)) As Double
        For i = 0 To UBound(quoteArray, 1)
            openPriceD(i) = quoteArray(i, 0)
        Next

        Dim highPriceD(quoteArray.GetUpperBound(0)) As Double
        For i = 0 To UBound(quoteArray, 1)
            highPriceD(i) = quoteArray(i, 1)
        Next
        Dim lowPriceD(quoteArray.GetUpperBound(0)) As Double
        For i = 0 To UBound(quoteArray, 1)
            lowPriceD(i) = quoteArray(i, 2)
        Next
        Dim closePriceD(quoteArray.GetUpperBound(0)) As Double
        For i = 0 To UBound(quoteArray, 1)
            closePriceD(i) = quoteArray(i, 3)
        Next

        Array.Reverse(closePriceD)
        Array.Reverse(openPriceD)
        Array.Reverse(highPriceD)
        Array.Reverse(lowPriceD)
        Dim outCodeUD() As Integer
        Dim retCode As Core.RetCode

        ReDim outCodeUD(UBound(quoteArray, 1) - Core.CdlHaramiCrossLookback)
        retCode = Core.CdlHaramiCross(0, UBound(quoteArray, 1), openPriceD, highPriceD, lowPriceD, closePriceD, 0, 0, outCodeUD)
        Array.Reverse(outCodeUD)
        Return outCodeUD
    End Function
    ''' <summary>
    ''' Returns an Integer array of Mat Hold flags. Its default penetration is 0.5 rather than the
    ''' 0.3 used by the other pattern functions.
    ''' </summary>
    Public Function MatHold()

        Dim quoteArray As Array = OHLCDoubleData(Nothing, False)
        Dim openPriceD(quoteArray.GetUpperBound(0)) As Double
        For i = 0 To UBound(quoteArray, 1)
            openPriceD(i) = quoteArray(i, 0)
        Next

        Dim highPriceD(quoteArray.GetUpperBound(0)) As Double
        For i = 0 To UBound(quoteArray, 1)
            highPriceD(i) = quoteArray(i, 1)
        Next
        Dim lowPriceD(quoteArray.GetUpperBound(0)) As Double
        For i = 0 To UBound(quoteArray, 1)
            lowPriceD(i) = quoteArray(i, 2)
        Next
        Dim closePriceD(quoteArray.GetUpperBound(0)) As Double
        For i = 0 To UBound(quoteArray, 1)
            closePriceD(i) = quoteArray(i, 3)
        Next

        Array.Reverse(closePriceD)
        Array.Reverse(openPriceD)
        Array.Reverse(highPriceD)
        Array.Reverse(lowPriceD)
        Dim outCodeUD() As Integer
        Dim retCode As Core.RetCode
        Dim penetr As Double
        If My.Settings.UseDefaultValuesforTech = True Then
            penetr = 0.5
        Else
            ' The prompt's default matches the 0.5 used when settings supply the value, so
            ' pressing OK gives the same result as the default path.
            Dim answer As Object = ExcelApp.InputBox("What penetration level", "NorriRia", 0.5)
            If TypeOf answer Is Boolean Then Throw New Exception("Incorrect inputs, try again.")
            penetr = answer
        End If

        ReDim outCodeUD(UBound(quoteArray, 1) - Core.CdlMatHoldLookback(penetr))
        retCode = Core.CdlMatHold(0, UBound(quoteArray, 1), openPriceD, highPriceD, lowPriceD, closePriceD, penetr, 0, 0, outCodeUD)
        Array.Reverse(outCodeUD)
        Return outCodeUD
    End Function

    ''' <summary>
    ''' Returns a Double array of true range: the largest of high minus low and the gaps between
    ''' each extreme and the previous close. Open is copied and reversed but not passed.
    ''' </summary>
    Public Function TRANGE()

        Dim quoteArray As Array = OHLCDoubleData(Nothing, False)
        Dim openPriceD(quoteArray.GetUpperBound(0)) As Double
        For i = 0 To UBound(quoteArray, 1)
            openPriceD(i) = quoteArray(i, 0)
        Next

        Dim highPriceD(quoteArray.GetUpperBound(0)) As Double
        For i = 0 To UBound(quoteArray, 1)
            highPriceD(i) = quoteArray(i, 1)
        Next
        Dim lowPriceD(quoteArray.GetUpperBound(0)) As Double
        For i = 0 To UBound(quoteArray, 1)
            lowPriceD(i) = quoteArray(i, 2)
        Next
        Dim closePriceD(quoteArray.GetUpperBound(0)) As Double
        For i = 0 To UBound(quoteArray, 1)
            closePriceD(i) = quoteArray(i, 3)
        Next

        Array.Reverse(closePriceD)
        Array.Reverse(openPriceD)
        Array.Reverse(highPriceD)
        Array.Reverse(lowPriceD)
        Dim outCodeUD() As Double
        Dim retCode As Core.RetCode

        ' The previous close is taken from the prior reversed index, which is the next quote row.
        ' After the reversal, row k's range therefore uses row k+1's close, and the last quote row
        ' gets no value.
        ReDim outCodeUD(UBound(quoteArray, 1) - Core.TrueRangeLookback)
        retCode = Core.TrueRange(0, UBound(quoteArray, 1), highPriceD, lowPriceD, closePriceD, 0, 0, outCodeUD)
        Array.Reverse(outCodeUD)
        Return outCodeUD
    End Function

End Class
