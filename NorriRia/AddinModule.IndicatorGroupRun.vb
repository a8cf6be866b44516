' Runs a batch of technical indicators chosen by name against worksheet data in the Excel host.
' RunMultipleIndicators first asks the user, through Excel's range-picking InputBox, for an OHLC
' range, a volume range and a result cell. It stores their addresses and sheet names in
' My.Settings and saves them before any indicator function is called. It then walks a fixed list
' of names. For each name found in the Indicators array, it calls the matching computing function
' and hands the returned value to PlaceTechResultMulti, together with the result cell, a series
' count and up to three header labels. Any exception ends the whole run without a message.
Option Explicit On
Imports AddinExpress.MSO
Imports NorriRia.Forms
Imports NorriRia.ModTALib
Imports NorriRia.ModFinancialFunctions
Imports NorriRia.MatrixHelper
Imports NorriRia.ModuleFunctions
Imports AddinExpress.RTD
Imports DevExpress.XtraEditors
Imports System.Web
Imports EO.WebBrowser
Imports EO.Base
Imports EO.WebEngine
Imports NorriRia.Common
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.DataVisualization.Charting
Imports DevExpress.XtraCharts
Imports NorriRia.MatrixHelper.TA_WRAPPER

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule


#Region " Component Designer generated code "

#End Region


    ''' <summary>
    ''' Indicators is treated as a set of names, not a sequence: each check only asks whether a name
    ''' is present. Results are therefore requested in the order of the checks below, whatever order
    ''' the caller used. A duplicate entry does not produce a second placement, because each name is
    ''' tested once. Names not in the list below are ignored without notice.
    ''' </summary>
    Public Sub RunMultipleIndicators(Indicators As Array)
        ' The Catch at the end is empty, so any failure stops the run silently. A cancelled
        ' prompt, a Nothing array or an error in one indicator all end here. Results placed by
        ' earlier indicators in the same run are left as they are.
        Try
            ' This first call comes before the empty-list check, so it runs even when the method
            ' returns straight away for an empty array.
            SetupEnvForMulti()
            ' The Excel Application object is needed because its InputBox, unlike the VB one,
            ' accepts the Type argument used below to return a Range.
            Dim app As Microsoft.Office.Interop.Excel.Application = CurrentInstance.HostApplication

            ' An empty array returns before any prompt, so no settings change. A Nothing array
            ' throws on .Length instead, and the exception is swallowed by the Catch.
            If (Indicators.Length = 0) Then Return

            Dim ohlc As Microsoft.Office.Interop.Excel.Range
            ' The eight positional arguments map to Prompt, Title, Default, Left, Top, HelpFile,
            ' HelpContextID and Type; Type 8 asks Excel for a range reference. On Cancel, Excel
            ' returns False rather than a Range. That value cannot be assigned to ohlc, so the run
            ' ends in the Catch before any setting is touched. The column count and order
            ' requested in the prompt are not checked here.
            ohlc = app.InputBox("Select values. Open, High, Low, Close in the same sequence.", , , , , , , 8)

            Dim vol As String
            ' .Address is late-bound on the Object that InputBox returns. With no arguments it
            ' yields an absolute A1 address with no sheet name: picking E2:E101 stores
            ' "$E$2:$E$101". Only this string is kept; the sheet the volume range came from is not
            ' recorded anywhere.
            vol = app.InputBox("Select Volume Series", "NorriRia", , , , , , 8).Address

            ' Only the reference style is passed, so RowAbsolute and ColumnAbsolute keep their
            ' default True. Selecting A2:D101 gives "$A$2:$D$101", with no sheet prefix. The sheet
            ' is carried separately in DataSheetName.
            My.Settings.OHLCDataRange = ohlc.Address(, , Microsoft.Office.Interop.Excel.XlReferenceStyle.xlA1)
            My.Settings.VolumeDataRange = vol
            ' Parent of a worksheet range is its Worksheet, so the OHLC selection's sheet name is
            ' stored. The volume address saved above is paired with this same sheet name, even if
            ' it was picked elsewhere.
            My.Settings.DataSheetName = ohlc.Parent.Name

            ' The second call sits after the three data settings have been assigned in memory but
            ' before Save. In a non-empty run, SetupEnvForMulti therefore executes twice.
            SetupEnvForMulti()
            Dim resultCell As Microsoft.Office.Interop.Excel.Range
            ' The prompt text asks for one cell, but nothing here enforces it. A multi-cell
            ' selection is passed unchanged to every PlaceTechResultMulti call. Cancel again
            ' returns False and ends the run in the Catch, so Save below is not reached.
            resultCell = app.InputBox("Select only one cell for results.", "NorriRia", , , , , , 8)

            ' Only the result cell's sheet name is persisted. The cell itself reaches the
            ' placement calls as the resultCell object, and this method never moves or replaces it
            ' between indicators.
            My.Settings.ResultCellSheet = resultCell.Parent.Name
            ' All four settings are written to storage here in one call, after the last prompt, so
            ' a run cancelled at any prompt saves nothing.
            My.Settings.Save()

            ' Array.IndexOf compares each element with Object.Equals, so a match is exact and
            ' case-sensitive. "bollinger bands" or "Bollinger Bands " would not trigger this
            ' block, and -1 means absent. The returned index is only compared with -1; the
            ' position itself is never used.
            Dim indicatorIndex As Integer = Array.IndexOf(Indicators, "Bollinger Bands")
            If (indicatorIndex > -1) Then
                ' The count argument always equals the number of non-empty labels passed after it.
                ' Here three series are described, labelled in upper, middle, lower order.
                PlaceTechResultMulti(resultCell, BBANDS1(), 3, "Upper Band", "Middle Band", "Lower Band")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Double Exponential Moving Average")
            If (indicatorIndex > -1) Then
                ' This is the single-series form used by most blocks: count 1, the matched name
                ' reused as the label, and two empty strings filling the unused label slots.
                PlaceTechResultMulti(resultCell, DEMA1(), 1, "Double Exponential Moving Average", "", "")
            End If
            ' Exact matching keeps this separate from "Double Exponential Moving Average" above.
            ' Selecting only the longer name does not trigger this block, and selecting both
            ' triggers both.
            indicatorIndex = Array.IndexOf(Indicators, "Exponential Moving Average")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, EMA1(), 1, "Exponential Moving Average", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Hilbert Transform - Instantaneous Trendline")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, HTTrendLine(), 1, "Hilbert Transform - Instantaneous Trendline", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Kaufman Adaptive Moving Average")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, KAMA1(), 1, "Kaufman Adaptive Moving Average", "", "")
            End If
            ' The lookup key has a lower-case "a" in "average". An entry spelled "Moving Average"
            ' would match neither this block nor "Simple Moving Average".
            indicatorIndex = Array.IndexOf(Indicators, "Moving average")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, MA1(), 1, "Moving average", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "MESA Adaptive Moving Average")
            If (indicatorIndex > -1) Then
                ' Two series are described: the second is labelled "FAMA" and the third slot is
                ' left empty.
                PlaceTechResultMulti(resultCell, MAMA1(), 2, "MESA Adaptive Moving Average", "FAMA", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "MidPoint over period")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, Midpoint1(), 1, "MidPoint over period", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Midpoint Price over period")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, MidpointP1(), 1, "Midpoint Price over period", "", "")
            End If
            ' Because matching is exact, "Parabolic SAR" and "Parabolic SAR - Extended" below are
            ' independent choices. Each one triggers only its own block.
            indicatorIndex = Array.IndexOf(Indicators, "Parabolic SAR")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, SAR1(), 1, "Parabolic SAR", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Parabolic SAR - Extended")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, SAREXT1(), 1, "Parabolic SAR - Extended", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Simple Moving Average")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, SMA1(), 1, "Simple Moving Average", "", "")
            End If
            ' The key contains two spaces before "T3". A caller must supply the same spacing, or
            ' the name is silently skipped.
            indicatorIndex = Array.IndexOf(Indicators, "Triple Exponential Moving Average  T3")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, T31(), 1, "Triple Exponential Moving Average  T3", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Triangular Moving Average")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, TRIMA1(), 1, "Triangular Moving Average", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Weighted Moving Average")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, WMA1(), 1, "Weighted Moving Average", "", "")
            End If

            indicatorIndex = Array.IndexOf(Indicators, "Normalized Average True Range")
            If (indicatorIndex > -1) Then
                ' The call to NATR() is evaluated before PlaceTechResultMulti runs. An exception
                ' thrown inside an indicator function therefore skips its placement and every
                ' later block.
                PlaceTechResultMulti(resultCell, NATR(), 1, "Normalized Average True Range", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Average True Range")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, ATR(), 1, "Average True Range", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "True Range")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, TRANGE(), 1, "True Range", "", "")
            End If

            ' "Average Directional Movement Index" and "Average Directional Movement Index Rating"
            ' below differ only by a suffix. Exact matching treats them as two separate
            ' selections.
            indicatorIndex = Array.IndexOf(Indicators, "Average Directional Movement Index")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, AverageDirectionalMovement(), 1, "Average Directional Movement Index", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Average Directional Movement Index Rating")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, AverageDirectionalMovementRating(), 1, "Average Directional Movement Index Rating", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Absolute Price Oscillator")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, AbsolutePriceOcillator(), 1, "Absolute Price Oscillator", "", "")
            End If
            ' Only the element "Aroon" matches here; an array containing just "Aroon Oscillator"
            ' does not. Two series are described, with "Aroon Down" labelled before "Aroon Up".
            indicatorIndex = Array.IndexOf(Indicators, "Aroon")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, Aaroon(), 2, "Aroon Down", "Aroon Up", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Aroon Oscillator")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, AaroonOcillator(), 1, "Aroon Oscillator", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Balance Of Power")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, BalanceOfPower(), 1, "Balance Of Power", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Commodity Channel Index")
            If (indicatorIndex > -1) Then
                ' This is the only indicator call in the method that passes explicit arguments:
                ' Nothing, 14 and False. Every other function is called with an empty argument
                ' list.
                PlaceTechResultMulti(resultCell, CommodityChannelIndex(Nothing, 14, False), 1, "Commodity Channel Index", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Chande Momentum Oscillator")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, ChandeMomentumIndicator(), 1, "Chande Momentum Oscillator", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Directional Movement Index")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, DirectionalMovementIndex(), 1, "Directional Movement Index", "", "")
            End If
            ' The three MACD variants pass identical labels, "MACD", "MACD Signal" and "MACD
            ' Hist". When more than one is selected, the headers alone do not tell the variants
            ' apart.
            indicatorIndex = Array.IndexOf(Indicators, "Moving Average Convergence/Divergence")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, MACD(), 3, "MACD", "MACD Signal", "MACD Hist")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "MACD with controllable MA type")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, MACDext(), 3, "MACD", "MACD Signal", "MACD Hist")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Moving Average Convergence/Divergence Fix 12/26")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, MACDfix(), 3, "MACD", "MACD Signal", "MACD Hist")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Money Flow Index")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, MFI(), 1, "Money Flow Index", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Minus Directional Indicator")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, MINUS_DI(), 1, "Minus Directional Indicator", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Minus Directional Movement")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, MINUS_DM(), 1, "Minus Directional Movement", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Momentum")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, Momemtum(), 1, "Momentum", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Plus Directional Indicator")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, PLUS_DI(), 1, "Plus Directional Indicator", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Percentage Price Oscillator")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, PPO(), 1, "Percentage Price Oscillator", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Plus Directional Movement")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, PLUS_DM(), 1, "Plus Directional Movement", "", "")
            End If
            ' Each rate-of-change key embeds its formula text, parentheses and spacing included.
            ' The caller's string must reproduce it exactly, and the same text becomes the header
            ' label.
            indicatorIndex = Array.IndexOf(Indicators, "Rate of change :  ((price/prevPrice)-1)*100")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, RateOfChange(), 1, "Rate of change :  ((price/prevPrice)-1)*100", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Rate of change Percentage: (price-prevPrice)/prevPrice)")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, RateOfChangep(), 1, "Rate of change Percentage: (price-prevPrice)/prevPrice)", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Rate of change ratio: (price/prevPrice)")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, RateOfChanger(), 1, "Rate of change ratio: (price/prevPrice)", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Rate of change ratio 100 scale: (price/prevPrice)*100")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, RateOfChanger100(), 1, "Rate of change ratio 100 scale: (price/prevPrice)*100", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Relative Strength Index")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, RSI(), 1, "Relative Strength Index", "", "")
            End If
            ' "Stochastic", "Stochastic Fast" and "Stochastic Relative Strength Index" are three
            ' distinct keys under exact matching. Each describes two series with its own pair of
            ' labels.
            indicatorIndex = Array.IndexOf(Indicators, "Stochastic")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, stoch(), 2, "Slow K", "Slow D", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Stochastic Fast")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, stochfast(), 2, "Fast K", "Fast D", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Stochastic Relative Strength Index")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, stochrsi(), 2, "Stochastic Fast K", "Stochastic Fast D", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "1-day Rate-Of-Change (ROC) of a Triple Smooth EMA")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, TRIX(), 1, "1-day Rate-Of-Change (ROC) of a Triple Smooth EMA", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Ultimate Oscillator")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, UltimateOscillator(), 1, "Ultimate Oscillator", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Williams' %R")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, WillR(), 1, "Williams' %R", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Hilbert Transform - Dominant Cycle Period")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, DCPeriod(), 1, "Hilbert Transform - Dominant Cycle Period", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Hilbert Transform - Dominant Cycle Phase")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, DCPhase(), 1, "Hilbert Transform - Dominant Cycle Phase", "", "")
            End If
            ' Two series are described, labelled "In Phase" then "Quadrature".
            indicatorIndex = Array.IndexOf(Indicators, "Hilbert Transform - Phasor Components")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, DCPhasor(), 2, "In Phase", "Quadrature", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Hilbert Transform - SineWave")
            If (indicatorIndex > -1) Then
                ' Two series are described, labelled "Sine" then "Lead Sine".
                PlaceTechResultMulti(resultCell, DCSine(), 2, "Sine", "Lead Sine", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Hilbert Transform - Trend vs Cycle Mode")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, HTTrendMode(), 1, "Hilbert Transform - Trend vs Cycle Mode", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Chaikin A/D Line")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, ChaikinADLine(), 1, "Chaikin A/D Line", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Chaikin A/D Oscillator")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, ChaikinADOscillator(), 1, "Chaikin A/D Oscillator", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "On Balance Volume")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, OnBalanceVolume(), 1, "On Balance Volume", "", "")
            End If
            ' Only the exact element "Two Crows" triggers this block. "Upside Gap Two Crows"
            ' further down is a separate key and does not trigger it.
            indicatorIndex = Array.IndexOf(Indicators, "Two Crows")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, TwoCrows(), 1, "Two Crows", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Three Inside Up/Down")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, ThreeInsideUpDown(), 1, "Three Inside Up/Down", "", "")
            End If
            ' The trailing space is part of both the lookup key and the label. An entry
            ' "Three-Line Strike" without the space will not match.
            indicatorIndex = Array.IndexOf(Indicators, "Three-Line Strike ")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, ThreeLineStrike(), 1, "Three-Line Strike ", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Three Outside Up/Down")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, ThreeOutsideUpDown(), 1, "Three Outside Up/Down", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Abandoned Baby")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, AbondonedBaby(), 1, "Abandoned Baby", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Advance Block")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, AdvancedBlock(), 1, "Advance Block", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Belt-hold")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, BetHold(), 1, "Belt-hold", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Closing Marubozu")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, ClosingMarubozu(), 1, "Closing Marubozu", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Concealing Baby Swallow")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, ConcealingBabySwallow(), 1, "Concealing Baby Swallow", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Counterattack")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, CounterAttack(), 1, "Counterattack", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Dark Cloud Cover")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, DarkCloudColor(), 1, "Dark Cloud Cover", "", "")
            End If
            ' "Doji" matches only that exact element. "Doji Star", "Dragonfly Doji" and the other
            ' Doji names each need their own entry in the array.
            indicatorIndex = Array.IndexOf(Indicators, "Doji")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, Doji(), 1, "Doji", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Doji Star")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, DojiStar(), 1, "Doji Star", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Dragonfly Doji")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, DragonFlyDoji(), 1, "Dragonfly Doji", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Engulfing Pattern")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, EngulfingPattern(), 1, "Engulfing Pattern", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Evening Doji Star")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, EveningDojiStar(), 1, "Evening Doji Star", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Evening Star")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, EveningStar(), 1, "Evening Star", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Up/Down-gap side-by-side white lines")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, UpSideLine(), 1, "Up/Down-gap side-by-side white lines", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Gravestone Doji")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, GraveStoneDoji(), 1, "Gravestone Doji", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Hammer")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, Hammer(), 1, "Hammer", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Hanging Man")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, HangingMan(), 1, "Hanging Man", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Harami Pattern")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, HaramiPattern(), 1, "Harami Pattern", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Harami Cross Pattern")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, HaramiCross(), 1, "Harami Cross Pattern", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "High-Wave Candle")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, HighWave(), 1, "High-Wave Candle", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Hikkake Pattern")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, Hikake(), 1, "Hikkake Pattern", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Modified Hikkake Pattern")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, HikakeMod(), 1, "Modified Hikkake Pattern", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Homing Pigeon")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, HomingPigieon(), 1, "Homing Pigeon", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Identical Three Crows")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, IdenticalThreeCrows(), 1, "Identical Three Crows", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "In-Neck Pattern")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, InNeckPattern(), 1, "In-Neck Pattern", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Inverted Hammer")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, InvertedHammer(), 1, "Inverted Hammer", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Kicking")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, Kicking(), 1, "Kicking", "", "")
            End If
            ' This longer key is independent of "Kicking" above; either, both or neither may be
            ' present.
            indicatorIndex = Array.IndexOf(Indicators, "Kicking - bull/bear determined by the longer marubozu")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, KickingByLength(), 1, "Kicking - bull/bear determined by the longer marubozu", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Ladder Bottom")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, LadderBottom(), 1, "Ladder Bottom", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Long Legged Doji")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, LongLeggedDoji(), 1, "Long Legged Doji", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Long Line Candle")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, LongLineCandle(), 1, "Long Line Candle", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Marubozu")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, Marubozu(), 1, "Marubozu", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Matching Low")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, MatchingLow(), 1, "Matching Low", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Mat Hold")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, MatHold(), 1, "Mat Hold", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Morning Doji Star")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, MorningDojiStar(), 1, "Morning Doji Star", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Morning Star")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, MorningStar(), 1, "Morning Star", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "On-Neck Pattern")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, OnNeckPattern(), 1, "On-Neck Pattern", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Piercing Pattern")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, Piercing(), 1, "Piercing Pattern", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Rickshaw Man")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, Rickshaw(), 1, "Rickshaw Man", "", "")
            End If
            ' The call here is to risefall3 under the name shown. The header label still uses the
            ' full matched text.
            indicatorIndex = Array.IndexOf(Indicators, "Rising/Falling Three Methods")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, risefall3(), 1, "Rising/Falling Three Methods", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Separating Lines")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, SeparatingLines(), 1, "Separating Lines", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Shooting Star")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, ShootingStar(), 1, "Shooting Star", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Short Line Candle")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, ShortLineCandle(), 1, "Short Line Candle", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Spinning Top")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, SpinningTop(), 1, "Spinning Top", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Stalled Pattern")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, StalledPattern(), 1, "Stalled Pattern", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Stick Sandwich")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, StickSandwitch(), 1, "Stick Sandwich", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Takuri (Dragonfly Doji with very long lower shadow)")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, Takuri(), 1, "Takuri (Dragonfly Doji with very long lower shadow)", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Tasuki Gap")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, TakuriGap(), 1, "Tasuki Gap", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Thrusting Pattern")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, Thursting(), 1, "Thrusting Pattern", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Tristar Pattern")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, Tristar(), 1, "Tristar Pattern", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Unique 3 River")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, Unique3River(), 1, "Unique 3 River", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Upside Gap Two Crows")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, UpsideGap2Crows(), 1, "Upside Gap Two Crows", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Upside/Downside Gap Three Methods")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, UpsideDownGap(), 1, "Upside/Downside Gap Three Methods", "", "")
            End If
            ' Beta and Corel are called with no arguments, like the pattern functions. Which data
            ' series they use is decided inside them, not by anything this method passes.
            indicatorIndex = Array.IndexOf(Indicators, "Beta")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, Beta(), 1, "Beta", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Pearson's Correlation Coefficient")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, Corel(), 1, "Pearson's Correlation Coefficient", "", "")
            End If
            ' The four "Linear Regression" keys share a prefix but are matched independently.
            ' "Linear Regression" alone does not trigger the Angle, Intercept or Slope blocks.
            indicatorIndex = Array.IndexOf(Indicators, "Linear Regression")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, LinerRegression(), 1, "Linear Regression", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Linear Regression Angle")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, LinerRegressionAngle(), 1, "Linear Regression Angle", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Linear Regression Intercept")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, LinerRegressionIntercept(), 1, "Linear Regression Intercept", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Linear Regression Slope")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, LinerRegressionSlope(), 1, "Linear Regression Slope", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Time Series Forecast")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, TimeSeriesForecast(), 1, "Time Series Forecast", "", "")
            End If
            ' These last price blocks follow the same single-series form: count 1, the name as
            ' label, and two empty slots.
            indicatorIndex = Array.IndexOf(Indicators, "Average Price")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, AvgPrice(), 1, "Average Price", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Median Price")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, MedianPrice(), 1, "Median Price", "", "")
            End If
            indicatorIndex = Array.IndexOf(Indicators, "Typical Price")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, TypicalPrice(), 1, "Typical Price", "", "")
            End If
            ' This is the final check. After it the method returns with no summary, so a run where
            ' no name matched looks the same as one that placed results.
            indicatorIndex = Array.IndexOf(Indicators, "Weighted Close Price")
            If (indicatorIndex > -1) Then
                PlaceTechResultMulti(resultCell, WeightedPrice(), 1, "Weighted Close Price", "", "")
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
