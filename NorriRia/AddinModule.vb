#Region "Imports "

Imports System
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports AddinExpress.MSO
Imports NorriRia.Common

#End Region

<Guid("58D31640-602B-4753-AB1B-89B87EE3B2B8"), ProgId("NorriRia.AddinModule")>
Partial Public Class AddinModule
    Inherits ADXAddinModule

    ''' <summary>
    ''' Dim at class level makes this private to AddinModule. Its type is the interface, so any
    ''' implementation can be assigned, and it stays Nothing until something assigns it.
    ''' </summary>
    Dim _applicationOptions As IApplicationOptions
    ''' <summary>
    ''' One source is shared by the module, and Cancel on it reaches every token already taken from
    ''' it. A source that has been cancelled stays cancelled and cannot be reset, so work started
    ''' after a Cancel needs a new source.
    ''' </summary>
    Private _cancellationTokenSource As Threading.CancellationTokenSource
    ''' <summary>
    ''' Public Shared means there is one value for the whole add-in, open to reads and writes from
    ''' anywhere, and the last writer wins. It holds a live COM Range, so the wrapper stays
    ''' referenced for as long as the field points at it. If its workbook is closed, calls on it
    ''' fail with a COMException rather than returning Nothing.
    ''' </summary>
    Public Shared tableRangeSetting As Microsoft.Office.Interop.Excel.Range
    ''' <summary>
    ''' The sharing rules of tableRangeSetting apply here too. The two are separate fields, so
    ''' assigning one leaves the other unchanged.
    ''' </summary>
    Public Shared tableRangeAskSetting As Microsoft.Office.Interop.Excel.Range
    ''' <summary>
    ''' Declared as System.Array, so neither the rank nor the element type is fixed here. Reading it
    ''' needs GetValue or a cast to the concrete array type. Indexes follow whatever lower bounds
    ''' the stored array has, which need not be zero.
    ''' </summary>
    Private data1 As Array
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread that started it, and only while that
    ''' thread pumps messages. A long Tick handler therefore delays the next tick instead of
    ''' overlapping with it. Excel object-model calls made from Tick run on that same thread.
    ''' </summary>
    Private _asyncRecalcTimer As Windows.Forms.Timer
    ''' <summary>
    ''' This timer is separate from _asyncRecalcTimer, so status display and recalculation keep
    ''' their own intervals and can be stopped on their own.
    ''' </summary>
    Private _asyncStatusTimer As Windows.Forms.Timer
    ''' <summary>
    ''' This is Nothing until first assigned, not an empty string. VB's = and &lt;&gt; operators
    ''' treat Nothing and "" as equal, while String.Equals does not. The choice of comparison
    ''' therefore decides whether an empty first message counts as a change.
    ''' </summary>
    Private _lastAsyncStatusMsg As String
    ''' <summary>
    ''' Disposing this container disposes every component added to it, last added first. Components
    ''' left out of it are not disposed through it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

#Region " Add-in Express Ribbon Designer Items "

    ''' <summary>
    ''' WithEvents lets methods attach through Handles clauses that name these fields. Assigning a
    ''' new object to one of them moves those handlers to the new object and detaches them from the
    ''' old one. Setting one to Nothing leaves its Handles methods attached to nothing. Friend makes
    ''' every field here reachable from the rest of the assembly, so a rename has to follow every
    ''' reference by name as well as the Handles clauses.
    ''' </summary>
    Friend WithEvents AdxRibbonTab1 As AddinExpress.MSO.ADXRibbonTab
    ''' <summary>
    ''' The ADXRibbonGroup fields in this region are spread out, and their suffixes run 1, 2, 4, 5,
    ''' 10, 3, 11, 12 in declaration order, with btnSpreadsheetBuilder also a group. The number in a
    ''' group's name therefore does not show where it is declared or how it is ordered against the
    ''' others.
    ''' </summary>
    Friend WithEvents AdxRibbonGroup1 As AddinExpress.MSO.ADXRibbonGroup
    ''' <summary>
    ''' Despite the _OnClick suffix, this field and the next one are ADXRibbonButton objects, not
    ''' handler methods. Code reaches their events through these field names as they stand.
    ''' </summary>
    Friend WithEvents btLicense_OnClick As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btHelp_OnClick As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton2 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonGroup2 As AddinExpress.MSO.ADXRibbonGroup
    Friend WithEvents MinuteData As AddinExpress.MSO.ADXRibbonButton
    ''' <summary>
    ''' Most split buttons in this region are declared directly before an ADXRibbonMenu field, but
    ''' the suffix numbers of such a pair need not match, as with AdxRibbonSplitButton18 and
    ''' AdxRibbonMenu17 or AdxRibbonSplitButton15 and AdxRibbonMenu31. Declaration order by itself
    ''' places nothing inside anything.
    ''' </summary>
    Friend WithEvents AdxRibbonSplitButton1 As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu1 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents AdxRibbonSplitButton3 As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu3 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents AdxRibbonSplitButton4 As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu4 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents AdxRibbonSplitButton5 As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu5 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents AdxRibbonSplitButton6 As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu6 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents AdxRibbonSplitButton7 As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu7 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents AdxRibbonSplitButton8 As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu8 As AddinExpress.MSO.ADXRibbonMenu
    ''' <summary>
    ''' Every field from here through WMA is a plain ADXRibbonButton declared right after
    ''' AdxRibbonMenu8.
    ''' </summary>
    Friend WithEvents BBANDS As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents DEMA As AddinExpress.MSO.ADXRibbonButton
    ''' <summary>
    ''' EMA here and SMA a few lines down are separate fields from btnIndicatorEMA and
    ''' btnIndicatorSMA declared later. Assigning or handling one of them leaves the other
    ''' untouched.
    ''' </summary>
    Friend WithEvents EMA As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents HT_TRENDLINE As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents KAMA As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents MA As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents MAMA As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents MIDPOINT As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents MIDPRICE As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents SAR As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents SAREXT As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents SMA As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents T3 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents TEMA As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents TRIMA As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents WMA As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonGroup4 As AddinExpress.MSO.ADXRibbonGroup
    Friend WithEvents Candlestick As AddinExpress.MSO.ADXRibbonButton
    ''' <summary>
    ''' The numeric button suffixes are not continuous: 27 is followed by 80 and 86 by 88. A new
    ''' field may take one of the skipped numbers without a clash, but redeclaring a name that
    ''' already exists is a compile error.
    ''' </summary>
    Friend WithEvents AdxRibbonButton19 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton20 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton21 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton22 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton23 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton24 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton25 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton26 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton27 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton80 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton81 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton82 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton83 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton84 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton85 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton86 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton88 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton89 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton90 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton93 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton94 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton95 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton97 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton98 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton99 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton100 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton101 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton102 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton103 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton104 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton105 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton106 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton107 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton108 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton109 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton110 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton111 As AddinExpress.MSO.ADXRibbonButton
    ''' <summary>
    ''' AdxRibbonSplitButton2 and its menu are declared far from AdxRibbonSplitButton1, so finding a
    ''' control by its suffix means searching the whole region.
    ''' </summary>
    Friend WithEvents AdxRibbonSplitButton2 As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu2 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents AdxRibbonButton112 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton113 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton114 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton115 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton116 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton117 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton118 As AddinExpress.MSO.ADXRibbonButton
    ''' <summary>
    ''' AdxRibbonMenu16 is the only menu in this region that is not declared directly after a split
    ''' button.
    ''' </summary>
    Friend WithEvents AdxRibbonMenu16 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents AdxRibbonButton91 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton14 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonSplitButton18 As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu17 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents AdxRibbonSplitButton19 As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu18 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents AdxRibbonButton92 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton96 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton153 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton155 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton160 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonSplitButton20 As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu19 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents bt_barchart_historical_data As AddinExpress.MSO.ADXRibbonButton
    ''' <summary>
    ''' Unlike the plain button declared just above it, bt_fundamental_screener is an
    ''' ADXRibbonSplitButton. Its declared type fixes which events a Handles clause may name on it
    ''' and which objects the field can hold.
    ''' </summary>
    Friend WithEvents bt_fundamental_screener As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu20 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents btn_dash_1 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton164 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton165 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton87 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton161 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton162 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton163 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents bt_earnings_by_date As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents bt_ex_dividend_date_yesterday As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents bt_upcoming_dividend_dates As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton169 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonSplitButton22 As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu21 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents AdxRibbonButton6 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton170 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton171 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton172 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton173 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonSplitButton25 As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu24 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents AdxRibbonButton174 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonSplitButton26 As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu25 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents AdxRibbonSplitButton23 As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu22 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents AdxRibbonSplitButton24 As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu23 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents AdxRibbonButton4 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton175 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton5 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonSplitButton27 As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu26 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents AdxRibbonButton3 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonSplitButton15 As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu31 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents AdxRibbonButton8 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton12 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton17 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton166 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonSplitButton16 As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu32 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents AdxRibbonButton167 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton168 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton182 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton183 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton184 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton185 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonSplitButton21 As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu33 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents AdxRibbonButton186 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton187 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton9 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton7 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton18 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonSplitButton28 As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu15 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents AdxRibbonButton11 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton177 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton178 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton179 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton180 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton181 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton188 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton189 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton190 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton191 As AddinExpress.MSO.ADXRibbonButton
    ''' <summary>
    ''' SymbolLinking is a split button with no Adx prefix, declared directly before
    ''' AdxRibbonMenu27. The nine fields after the menu, through sl_qm, are plain buttons.
    ''' </summary>
    Friend WithEvents SymbolLinking As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu27 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents Bloomberg As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents CNBC As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents GoogleFinance As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents NASDAQ As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents OtcMarkets As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents TheStreet As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents YahooFinance As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents sl_bc As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents sl_qm As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton176 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonGroup5 As AddinExpress.MSO.ADXRibbonGroup
    Friend WithEvents mxlsSearchAndHelp As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents NorriRiaHistoricalAdxRibbonButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton_Download_Function_List As AddinExpress.MSO.ADXRibbonButton
    ''' <summary>
    ''' OptionScreenerBtn and AdxRibbonButtonOptionScreener, declared further down, are two separate
    ''' button fields. Changing or handling one has no effect on the other.
    ''' </summary>
    Friend WithEvents OptionScreenerBtn As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton192 As AddinExpress.MSO.ADXRibbonButton
    ''' <summary>
    ''' This split button and AdxRibbonBtnConvertOptionSymbol further down are different fields with
    ''' different menus, AdxRibbonMenu9 and AdxRibbonMenu41, even though their names share the same
    ''' words.
    ''' </summary>
    Friend WithEvents AdxRibbonSplitButtonOptionSymbolConvert As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu9 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents AdxRibbonButtonToQMOption As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButtonToYFOption As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButtonToCSOption As AddinExpress.MSO.ADXRibbonButton
    ''' <summary>
    ''' AdxRibbonButtonToTSOption and AdxRibbonButtonToToSOption are distinct identifiers that
    ''' differ by one letter, so a reference has to use the exact one intended.
    ''' </summary>
    Friend WithEvents AdxRibbonButtonToTSOption As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButtonToESOption As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButtonToTDAOption As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButtonToETOption As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButtonToMSOption As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButtonToIBOption As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButtonToToSOption As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButtonToBCOption As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButtonOptionScreener As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButtonToONOption As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton193 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonGroup10 As AddinExpress.MSO.ADXRibbonGroup
    ''' <summary>
    ''' AdxRibbonSplitButton9 is the only split button here that is not declared directly before a
    ''' menu. Every field from the next line through btnKeyRatioEarningsDate is a plain
    ''' ADXRibbonButton.
    ''' </summary>
    Friend WithEvents AdxRibbonSplitButton9 As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents btnPopularLowprice As AddinExpress.MSO.ADXRibbonButton
    ''' <summary>
    ''' Names in this run, and in the ones that follow, keep the spelling they were declared with.
    ''' Visual Basic ignores only case when matching identifiers, so every reference and Handles
    ''' clause must use these exact letters.
    ''' </summary>
    Friend WithEvents btnPopularPreMarcketChange As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnPopularPreMarcketChangePercent As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnPopularPostMarcketChange As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnPopularPostMarcketChangePercent As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnOptionLastPrice As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnOptionBidPrice As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnOptionAskPrice As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnOptionOpenPrice As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnOptionChange As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnOptionChangePercent As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnOptionVolume As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnOptionPreviouseClose As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnOptionLowPrice As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnOptionHighPrice As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnOptionDelta As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnOptionGamma As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnOptionTheta As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnOptionVega As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnOptionRho As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnOptionImpiled As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnOptionOptionSymbol As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnHistoryOpenPrice As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnHistoryHighPrice As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnHistoryLowPrice As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnHistoryClosePrice As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnHistoryVolume As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnHistoryPastXDayHigh As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnHistoryPastXDayLow As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnHistoryPastXweekHigh As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnHistoryPastXweeklow As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnHistoryVolumeAverage As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnHistory7DayVol As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnHistory30DayVol As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnHistory1YearVol As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnIndicatorRSI As AddinExpress.MSO.ADXRibbonButton
    ''' <summary>
    ''' btnIndicatorSMA and btnIndicatorEMA are separate from the SMA and EMA fields declared near
    ''' the top of the region.
    ''' </summary>
    Friend WithEvents btnIndicatorSMA As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnIndicatorEMA As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnIndicatorMACD As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnIndicatorMACSignal As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnIndicatorMoneyFlowIndex As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnIndicatorATR As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnIndicatorMomentum As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnIndicatorADX As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnIndicatorPluseDirectional As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnIndicatorMinusDirectional As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnIndicatorSFast As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnIndicatorSSlow As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnIndicatorUpperBollingBand As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnIndicatorLowerBollingBand As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnKeyRatioPERatio As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnKeyRatioShareOutstanding As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnKeyRatioMarketCap As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnKeyRatioGrossProfitMargin As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnKeyRatioNetProfitMargin As AddinExpress.MSO.ADXRibbonButton
    ''' <summary>
    ''' btnKeyRatioEPS and btnFundamentalsEPS, declared further down, are two independent button
    ''' fields.
    ''' </summary>
    Friend WithEvents btnKeyRatioEPS As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnKeyRatioRevenu As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnKeyRatioDividendRate As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnKeyRatioDividendYield As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnKeyRatioReturnOnAssets As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnKeyRatioReturnOnCapital As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnKeyRatioCurrentRatio As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnKeyRatioQuickRatio As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnKeyRatioPricePerSale As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnKeyRatioPricePerBook As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnPerformanceTwoDate As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnPerformance7DayReturn As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnPerformance30DaysReturn As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnPerformance3MonthReturn As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnPerformance1YearReturn As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnPerformance5YearReturn As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnPerformanceWTDReturn As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnPerformanceQTDReturn As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnPerformanceMTDReturn As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnPerformanceYTDReturn As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnPerformanceVolatilityTwoDate As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnPerformanceVolatility7Day As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnPerformanceVolatility30Day As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnPerformanceBetaTwoDates As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnPerformanceBeta7Day As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnPerformance30DayBeta As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnFundamentalsRevenueLastYear As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnFundamentalsRevenueLastQuater As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnFundamentalsRevenue2021 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnFundamentalsRevenueQuarter2021 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnFundamentalsRevenue3Quarter As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnFundamentalsRevenue3Year As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnFundamentalsCOGS As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnFundamentalsGrossProfit As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnFundamentalsDepreciation As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnFundamentalsEPS As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnFundamentalsTotalAssets As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnFundamentalsTotalLiab As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnFundamentalsPPE As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnFundamentalsCashPerShare As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnFundamentalsCashFlowPerShare As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnFundamentalsDebitToEquityRatio As AddinExpress.MSO.ADXRibbonButton
    ''' <summary>
    ''' These three key-ratio buttons are declared after the fundamentals run rather than beside the
    ''' other btnKeyRatio fields, so a search by prefix has to look in both places.
    ''' </summary>
    Friend WithEvents btnKeyRatioExDividendDate As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnKeyRatioDividendPayDate As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnKeyRatioEarningsDate As AddinExpress.MSO.ADXRibbonButton
    ''' <summary>
    ''' SplitBtnGetOptionChains is followed by its AdxRibbonMenu40 field and then by two stream
    ''' buttons, and only after those come the option-chain buttons.
    ''' </summary>
    Friend WithEvents SplitBtnGetOptionChains As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu40 As AddinExpress.MSO.ADXRibbonMenu
    ''' <summary>
    ''' Identifiers in Visual Basic are case-insensitive, so a new field named
    ''' AdxRibbonButtonStreamStatus would clash with this lowercase-prefixed one. The same holds for
    ''' adxRibbonButtonStreamOff and adxRibbonButtonModelBuilder.
    ''' </summary>
    Friend WithEvents adxRibbonButtonStreamStatus As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents adxRibbonButtonStreamOff As AddinExpress.MSO.ADXRibbonButton
    ''' <summary>
    ''' The name uses Btb where its neighbours use Btn, and references must keep that spelling.
    ''' </summary>
    Friend WithEvents AdxRibbonBtbOptionChainAll As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonBtnOptionChainAtTheMoney As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonBtnOptionChainInTheMoney As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonBtnOptionChainOutOfTheMoney As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonBtnOptionChainMonthlies As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonBtnOptionChainWeeklies As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonBtnOptionChainQuarterlies As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonBtnOptionChainNearTerm As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonBtnOptionChainActive As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonBtnOptionChainStructured As AddinExpress.MSO.ADXRibbonButton
    ''' <summary>
    ''' AdxRibbonBtnConvertOptionSymbol carries Btn in its name but is declared as an
    ''' ADXRibbonSplitButton. It is followed by AdxRibbonMenu41.
    ''' </summary>
    Friend WithEvents AdxRibbonBtnConvertOptionSymbol As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu41 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents AdxRibbonButton195 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton196 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton197 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton198 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton199 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton200 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton201 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton202 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton203 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton204 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton205 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton206 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton207 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonBtnUsefulList As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonSplitButton37 As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu42 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents btnTradingSingleLegTradier As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnTradingMultiLegTradier As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton210 As AddinExpress.MSO.ADXRibbonButton
    ''' <summary>
    ''' This field and the one two lines down carry the btn prefix but are ADXRibbonSplitButton
    ''' fields, each declared before its own menu. They are separate objects from the similarly
    ''' named plain buttons declared just above.
    ''' </summary>
    Friend WithEvents btnSingleLegTradier As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu43 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents btnSingleLegOrion As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu44 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents AdxRibbonSplitButton38 As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu45 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents AdxRibbonSplitButton39 As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu46 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents AdxRibbonButton208 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton209 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton211 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton212 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton213 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton214 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton215 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton216 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton217 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton218 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton219 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton220 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton221 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton222 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton223 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton224 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton225 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton226 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton227 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton228 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton229 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton230 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton231 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonSplitButton40 As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu47 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents btnThinkOrSwimSingleLegTrade As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnThinkOrSwimMultiLegTrade As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents btnvideotutorials As AddinExpress.MSO.ADXRibbonButton
    ''' <summary>
    ''' btnSpreadsheetBuilder is an ADXRibbonGroup, while btn_SpreadsheetBuilder on the next line is
    ''' the button. The names differ only by an underscore, so dropping it reaches the group, and
    ''' any button-only member used on it fails to compile.
    ''' </summary>
    Friend WithEvents btnSpreadsheetBuilder As AddinExpress.MSO.ADXRibbonGroup
    Friend WithEvents btn_SpreadsheetBuilder As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonGroup3 As AddinExpress.MSO.ADXRibbonGroup
    ''' <summary>
    ''' AdxRibbonButtonGroup1 is the only ADXRibbonButtonGroup field in this region, a different
    ''' type from the ADXRibbonGroup fields, so members and events written for one type do not carry
    ''' over to the other.
    ''' </summary>
    Friend WithEvents AdxRibbonButtonGroup1 As AddinExpress.MSO.ADXRibbonButtonGroup
    Friend WithEvents adxRibbonButtonModelBuilder As AddinExpress.MSO.ADXRibbonButton
    ''' <summary>
    ''' The four implied-volatility buttons keep an underscore between the prefix and the rest of
    ''' the name, and references must include it.
    ''' </summary>
    Friend WithEvents AdxRibbonButton_ImpliedVolatilityPct1m As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton_ImpliedVolatilityPct1y As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton_ImpliedVolatilityRank1m As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton_ImpliedVolatilityRank1y As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton232 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents OptionProfitCalculatorBtn As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonSplitButton41 As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu48 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents AdxRibbonButton233 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton234 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton235 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton236 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton237 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton238 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton239 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton240 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton241 As AddinExpress.MSO.ADXRibbonButton
    ''' <summary>
    ''' AdxRibbonButtonExpirations and AdxRibbonButtonStrikes are separate from
    ''' AdxRibbonButtonExpirationNext and AdxRibbonButtonStrikeNext, declared near the end of the
    ''' region.
    ''' </summary>
    Friend WithEvents AdxRibbonButtonExpirations As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButtonStrikes As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButtonTopOptionsByOpenInterest As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButtonTopOptionsByVolume As AddinExpress.MSO.ADXRibbonButton
    ''' <summary>
    ''' This is also a Windows Forms timer, so its Tick runs on the thread that started it. If that
    ''' thread is Excel's main thread, a slow check inside Tick holds up Excel's interface for as
    ''' long as it runs.
    ''' </summary>
    Friend WithEvents Timer_CheckServerWorking As Windows.Forms.Timer
    ''' <summary>
    ''' Despite Split in its name, AdxRibbonButtonSplitHistory is a plain ADXRibbonButton, not an
    ''' ADXRibbonSplitButton.
    ''' </summary>
    Friend WithEvents AdxRibbonButtonSplitHistory As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonGroup11 As AddinExpress.MSO.ADXRibbonGroup
    Friend WithEvents AdxRibbonButton242 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButtonFacebook As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButtonLinkedIn As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButtonReddit As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton246SeekingAlpha As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButtonTwitter As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButtonYouTube As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButtonResearchAnalysis As AddinExpress.MSO.ADXRibbonButton
    ''' <summary>
    ''' The ask-size and bid-size buttons are two independent fields with matching names apart from
    ''' the Ask and Bid part.
    ''' </summary>
    Friend WithEvents AdxRibbonButton_AskSize As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton_BidSize As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButtonReportBuilder As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButtonExpirationNext As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButtonStrikeNext As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents mxlsChatGpt As AddinExpress.MSO.ADXRibbonButton
    ''' <summary>
    ''' This is the only field in the region whose type comes from AddinExpress.XL rather than
    ''' AddinExpress.MSO. Its type is a task-pane collection item, so any Handles clause on it names
    ''' that type's events, not ribbon events.
    ''' </summary>
    Friend WithEvents AdxExcelTaskPanesCollectionItemChatGpt As AddinExpress.XL.ADXExcelTaskPanesCollectionItem
    Friend WithEvents AdxRibbonGroup12 As AddinExpress.MSO.ADXRibbonGroup
    ''' <summary>
    ''' AdxRibbonBtnClearCache and AdxRibbonBtnCreateExample are declared right after
    ''' AdxRibbonGroup12 and are plain buttons despite the Btn spelling.
    ''' </summary>
    Friend WithEvents AdxRibbonBtnClearCache As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonBtnCreateExample As AddinExpress.MSO.ADXRibbonButton
    ''' <summary>
    ''' AdxRibbonButton243 and AdxRibbonButton244 are the last fields in the region. Their suffixes
    ''' continue past AdxRibbonButton242, declared earlier beside AdxRibbonGroup11.
    ''' </summary>
    Friend WithEvents AdxRibbonButton243 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton244 As AddinExpress.MSO.ADXRibbonButton

#End Region

    ''' <summary>
    ''' Windows can refuse a foreground change, for example when this process may not take the
    ''' foreground at that moment. In that case the call returns False and the window stays where it
    ''' was, so a caller cannot assume the window came to the front. SetLastError:=True keeps the
    ''' Win32 last-error value available through Marshal.GetLastWin32Error right after the call. The
    ''' Boolean return is marshaled as a 4-byte Win32 BOOL. CharSet has no effect here because no
    ''' string crosses the call.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SetForegroundWindow", CharSet:=CharSet.Ansi, SetLastError:=True)>
    Private Shared Function SetForegroundWindow(ByVal hWnd As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' A Declare statement marshals strings as Ansi by default and sets SetLastError on its own.
    ''' "user32" has no extension, and the loader appends .dll when it resolves the name. Being
    ''' Private, it can be called only from inside this class.
    ''' </summary>
    Private Declare Function GetDlgCtrlID Lib "user32" (ByVal hwnd As IntPtr) As Integer

End Class
