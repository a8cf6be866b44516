Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports AddinExpress.MSO
Imports NorriRia.Utilities.Extensions
Imports NorriRia.Utilities.Models.Enums
Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>
''' Add-in Express XLL module whose designer code registers five worksheet functions in one
''' category. The nested XLLContainer holds shared methods with the names those function descriptors
''' give, and each of those five checks the licence before reading its arguments.
''' </summary>
<ComVisible(True)> _
Public Class NorriRiaTrading
  Inherits ADXXLLAdditionalModule

  ''' <summary>
  ''' The constructor only runs InitializeComponent, which builds the category, the five function
  ''' descriptors and their parameter descriptors and sets their names and help texts.
  ''' </summary>
  <System.Diagnostics.DebuggerNonUserCode()> _
  Public Sub New()
    InitializeComponent()
  End Sub

  'NOTE: The following procedure is required by the Add-in Express Module
  'It can be modified using the Add-in Module Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    ' Components are disposed only on an explicit Dispose; the Finally lets the base class dispose
    ' even when disposing a component throws.
    Try
      If disposing AndAlso components IsNot Nothing Then
        components.Dispose()
      End If
    Finally
      MyBase.Dispose(disposing)
    End Try
  End Sub

  'Required by the Add-in Designer
  Private components As IContainer

  'NOTE: The following procedure is required by the Add-in Designer
  'It can be modified using the Add-in Designer.
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Me.AdxExcelFunctionCategory_MarketXLTrading = New AddinExpress.MSO.ADXExcelFunctionCategory(Me.components)
    Me.AdxExcelFunctionDescriptor1 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor10 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor11 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor12 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor13 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor14 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor15 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor16 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelFunctionDescriptor2 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor1 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor2 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor3 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor4 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor5 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor6 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor7 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor8 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor9 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelFunctionDescriptor3 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor17 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor30 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor31 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor18 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor19 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor20 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor21 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor22 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor23 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor24 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor25 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor26 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor27 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor28 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor29 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelFunctionDescriptor4 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor32 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor33 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor34 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor35 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor36 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor37 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor38 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor39 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor40 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelFunctionDescriptor5 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor41 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor42 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor43 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor44 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor45 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor46 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor47 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor48 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor49 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor50 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor51 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor52 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor53 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    Me.AdxExcelParameterDescriptor54 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    '
    'AdxExcelFunctionCategory_MarketXLTrading
    '
    Me.AdxExcelFunctionCategory_MarketXLTrading.CategoryName = "NorriRia - Trading"
    Me.AdxExcelFunctionCategory_MarketXLTrading.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1)
    Me.AdxExcelFunctionCategory_MarketXLTrading.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor2)
    Me.AdxExcelFunctionCategory_MarketXLTrading.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor3)
    Me.AdxExcelFunctionCategory_MarketXLTrading.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor4)
    Me.AdxExcelFunctionCategory_MarketXLTrading.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor5)
    '
    'AdxExcelFunctionDescriptor1
    '
    Me.AdxExcelFunctionDescriptor1.FunctionName = "TradeSingleLegOrion"
    Me.AdxExcelFunctionDescriptor1.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor10)
    Me.AdxExcelFunctionDescriptor1.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor11)
    Me.AdxExcelFunctionDescriptor1.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor12)
    Me.AdxExcelFunctionDescriptor1.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor13)
    Me.AdxExcelFunctionDescriptor1.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor14)
    Me.AdxExcelFunctionDescriptor1.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor15)
    Me.AdxExcelFunctionDescriptor1.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor16)
    '
    'AdxExcelParameterDescriptor10
    '
    Me.AdxExcelParameterDescriptor10.Description = "Please enter an equity symbol or option symbol.Option Symol should be in quotemed" &
    "ia  format (@MSFT  211217P00305000) or tradier format (MSFT210331C00300000) "
    Me.AdxExcelParameterDescriptor10.ParameterName = "Symbol"
    '
    'AdxExcelParameterDescriptor11
    '
    Me.AdxExcelParameterDescriptor11.Description = " = 4"
    Me.AdxExcelParameterDescriptor11.ParameterName = "Quantity"
    '
    'AdxExcelParameterDescriptor12
    '
    Me.AdxExcelParameterDescriptor12.Description = "= 255.10"
    Me.AdxExcelParameterDescriptor12.ParameterName = "Price"
    '
    'AdxExcelParameterDescriptor13
    '
    Me.AdxExcelParameterDescriptor13.Description = "= ['BUY', 'SELL', 'BUYTOOPEN', 'SELLTOOPEN']"
    Me.AdxExcelParameterDescriptor13.ParameterName = "OrderSide"
    '
    'AdxExcelParameterDescriptor14
    '
    Me.AdxExcelParameterDescriptor14.Description = "= ['MARKET', 'LIMIT', 'STOP']"
    Me.AdxExcelParameterDescriptor14.ParameterName = "OrderType"
    '
    'AdxExcelParameterDescriptor15
    '
    Me.AdxExcelParameterDescriptor15.ParameterName = "Exchange"
    '
    'AdxExcelParameterDescriptor16
    '
    Me.AdxExcelParameterDescriptor16.Description = "= 300.55"
    Me.AdxExcelParameterDescriptor16.ParameterName = "TriggerPrice"
    '
    'AdxExcelFunctionDescriptor2
    '
    Me.AdxExcelFunctionDescriptor2.FunctionName = "TradeSingleLegTradier"
    Me.AdxExcelFunctionDescriptor2.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor1)
    Me.AdxExcelFunctionDescriptor2.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor2)
    Me.AdxExcelFunctionDescriptor2.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor3)
    Me.AdxExcelFunctionDescriptor2.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor4)
    Me.AdxExcelFunctionDescriptor2.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor5)
    Me.AdxExcelFunctionDescriptor2.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor6)
    Me.AdxExcelFunctionDescriptor2.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor7)
    Me.AdxExcelFunctionDescriptor2.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor8)
    Me.AdxExcelFunctionDescriptor2.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor9)
    '
    'AdxExcelParameterDescriptor1
    '
    Me.AdxExcelParameterDescriptor1.Description = "=[""equity"",""option""]"
    Me.AdxExcelParameterDescriptor1.ParameterName = "TradeType"
    '
    'AdxExcelParameterDescriptor2
    '
    Me.AdxExcelParameterDescriptor2.Description = "= MSFT"
    Me.AdxExcelParameterDescriptor2.ParameterName = "Symbol"
    '
    'AdxExcelParameterDescriptor3
    '
    Me.AdxExcelParameterDescriptor3.Description = "= 10"
    Me.AdxExcelParameterDescriptor3.ParameterName = "Quantity"
    '
    'AdxExcelParameterDescriptor4
    '
    Me.AdxExcelParameterDescriptor4.Description = "= If equity =[""buy"",""sell"",""sellshort"",""buytocover""] and If option =[""buytoop" &
    "en"",""selltoopen"",""buytoclose"",""selltoclose""].  Equity and option is TradeType."
    Me.AdxExcelParameterDescriptor4.ParameterName = "OrderSide"
    '
    'AdxExcelParameterDescriptor5
    '
    Me.AdxExcelParameterDescriptor5.Description = "=[""market"", ""limit"",""stop"",""stoplimit""]"
    Me.AdxExcelParameterDescriptor5.ParameterName = "OrderType"
    '
    'AdxExcelParameterDescriptor6
    '
    Me.AdxExcelParameterDescriptor6.Description = "Option Symol should be in quotemedia  format (@MSFT  211217P00305000) or tradier " &
    "format (MSFT210331C00300000)"
    Me.AdxExcelParameterDescriptor6.ParameterName = "SymbolOption"
    '
    'AdxExcelParameterDescriptor7
    '
    Me.AdxExcelParameterDescriptor7.Description = "= [""day"",""gtc"",""pre"",""post""]"
    Me.AdxExcelParameterDescriptor7.ParameterName = "Duration"
    '
    'AdxExcelParameterDescriptor8
    '
    Me.AdxExcelParameterDescriptor8.Description = "= 244"
    Me.AdxExcelParameterDescriptor8.ParameterName = "Price"
    '
    'AdxExcelParameterDescriptor9
    '
    Me.AdxExcelParameterDescriptor9.Description = "= 200.44"
    Me.AdxExcelParameterDescriptor9.ParameterName = "TriggerPrice"
    '
    'AdxExcelFunctionDescriptor3
    '
    Me.AdxExcelFunctionDescriptor3.FunctionName = "TradeMultiLegTradier"
    Me.AdxExcelFunctionDescriptor3.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor17)
    Me.AdxExcelFunctionDescriptor3.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor30)
    Me.AdxExcelFunctionDescriptor3.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor31)
    Me.AdxExcelFunctionDescriptor3.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor18)
    Me.AdxExcelFunctionDescriptor3.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor19)
    Me.AdxExcelFunctionDescriptor3.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor20)
    Me.AdxExcelFunctionDescriptor3.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor21)
    Me.AdxExcelFunctionDescriptor3.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor22)
    Me.AdxExcelFunctionDescriptor3.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor23)
    Me.AdxExcelFunctionDescriptor3.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor24)
    Me.AdxExcelFunctionDescriptor3.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor25)
    Me.AdxExcelFunctionDescriptor3.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor26)
    Me.AdxExcelFunctionDescriptor3.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor27)
    Me.AdxExcelFunctionDescriptor3.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor28)
    Me.AdxExcelFunctionDescriptor3.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor29)
    '
    'AdxExcelParameterDescriptor17
    '
    Me.AdxExcelParameterDescriptor17.Description = "= [""market"", ""debit"", ""credit"", ""even""]"
    Me.AdxExcelParameterDescriptor17.ParameterName = "OrderType"
    '
    'AdxExcelParameterDescriptor30
    '
    Me.AdxExcelParameterDescriptor30.Description = "= [""day"",""gtc"",""pre"",""post""]"
    Me.AdxExcelParameterDescriptor30.ParameterName = "Duration"
    '
    'AdxExcelParameterDescriptor31
    '
    Me.AdxExcelParameterDescriptor31.Description = "Please enter limit price when the type is credit or debit"
    Me.AdxExcelParameterDescriptor31.ParameterName = "Price"
    '
    'AdxExcelParameterDescriptor18
    '
    Me.AdxExcelParameterDescriptor18.Description = "Option Symol should be in quotemedia  format (@MSFT  211217P00305000) or tradier " &
    "format (MSFT210331C00300000)"
    Me.AdxExcelParameterDescriptor18.ParameterName = "SymbolOption1"
    '
    'AdxExcelParameterDescriptor19
    '
    Me.AdxExcelParameterDescriptor19.Description = "2"
    Me.AdxExcelParameterDescriptor19.ParameterName = "Quantity1"
    '
    'AdxExcelParameterDescriptor20
    '
    Me.AdxExcelParameterDescriptor20.Description = "= [""buytoopen"", ""buytoclose"","" selltoopen"","" selltoclose""]"
    Me.AdxExcelParameterDescriptor20.ParameterName = "OrderSide1"
    '
    'AdxExcelParameterDescriptor21
    '
    Me.AdxExcelParameterDescriptor21.Description = "Option Symol should be in quotemedia  format (@MSFT  211217P00305000) or tradier " &
    "format (MSFT210331C00300000)"
    Me.AdxExcelParameterDescriptor21.ParameterName = "SymbolOption2"
    '
    'AdxExcelParameterDescriptor22
    '
    Me.AdxExcelParameterDescriptor22.Description = "2"
    Me.AdxExcelParameterDescriptor22.ParameterName = "Quantity2"
    '
    'AdxExcelParameterDescriptor23
    '
    Me.AdxExcelParameterDescriptor23.Description = "= [""buytoopen"", ""buytoclose"","" selltoopen"","" selltoclose""]"
    Me.AdxExcelParameterDescriptor23.ParameterName = "OrderSide2"
    '
    'AdxExcelParameterDescriptor24
    '
    Me.AdxExcelParameterDescriptor24.Description = "Option Symol should be in quotemedia  format (@MSFT  211217P00305000) or tradier " &
    "format (MSFT210331C00300000)"
    Me.AdxExcelParameterDescriptor24.ParameterName = "SymbolOption3"
    '
    'AdxExcelParameterDescriptor25
    '
    Me.AdxExcelParameterDescriptor25.Description = "2"
    Me.AdxExcelParameterDescriptor25.ParameterName = "Quantity3"
    '
    'AdxExcelParameterDescriptor26
    '
    Me.AdxExcelParameterDescriptor26.Description = "= [""buytoopen"", ""buytoclose"","" selltoopen"","" selltoclose""]"
    Me.AdxExcelParameterDescriptor26.ParameterName = "OrderSide3"
    '
    'AdxExcelParameterDescriptor27
    '
    Me.AdxExcelParameterDescriptor27.Description = "Option Symol should be in quotemedia  format (@MSFT  211217P00305000) or tradier " &
    "format (MSFT210331C00300000)"
    Me.AdxExcelParameterDescriptor27.ParameterName = "SymbolOption4"
    '
    'AdxExcelParameterDescriptor28
    '
    Me.AdxExcelParameterDescriptor28.Description = "2"
    Me.AdxExcelParameterDescriptor28.ParameterName = "Quantity4"
    '
    'AdxExcelParameterDescriptor29
    '
    Me.AdxExcelParameterDescriptor29.Description = "= [""buytoopen"", ""buytoclose"","" selltoopen"","" selltoclose""]"
    Me.AdxExcelParameterDescriptor29.ParameterName = "OrderSide4"
    '
    'AdxExcelFunctionDescriptor4
    '
    Me.AdxExcelFunctionDescriptor4.Description = "TradeSingleLegThinkOrSwim"
    Me.AdxExcelFunctionDescriptor4.FunctionName = "TradeSingleLegThinkOrSwim"
    Me.AdxExcelFunctionDescriptor4.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor32)
    Me.AdxExcelFunctionDescriptor4.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor33)
    Me.AdxExcelFunctionDescriptor4.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor34)
    Me.AdxExcelFunctionDescriptor4.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor35)
    Me.AdxExcelFunctionDescriptor4.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor36)
    Me.AdxExcelFunctionDescriptor4.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor37)
    Me.AdxExcelFunctionDescriptor4.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor38)
    Me.AdxExcelFunctionDescriptor4.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor39)
    Me.AdxExcelFunctionDescriptor4.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor40)
    '
    'AdxExcelParameterDescriptor32
    '
    Me.AdxExcelParameterDescriptor32.Description = "['EQUITY', 'OPTION']"
    Me.AdxExcelParameterDescriptor32.ParameterName = "TradeType"
    '
    'AdxExcelParameterDescriptor33
    '
    Me.AdxExcelParameterDescriptor33.ParameterName = "Symbol"
    '
    'AdxExcelParameterDescriptor34
    '
    Me.AdxExcelParameterDescriptor34.ParameterName = "Quantity"
    '
    'AdxExcelParameterDescriptor35
    '
    Me.AdxExcelParameterDescriptor35.Description = "Option =['buytoclose', 'selltoclose', 'buytoopen', 'selltoopen'] , Equity=['buy'," &
    " 'sell', 'sellshort', 'buytocover']"
    Me.AdxExcelParameterDescriptor35.ParameterName = "OrderSide"
    '
    'AdxExcelParameterDescriptor36
    '
    Me.AdxExcelParameterDescriptor36.Description = "['MARKET', 'LIMIT', 'STOP', 'STOPLIMIT']"
    Me.AdxExcelParameterDescriptor36.ParameterName = "OrderType"
    '
    'AdxExcelParameterDescriptor37
    '
    Me.AdxExcelParameterDescriptor37.Description = "['DAY', 'GTC', 'EXT AM', 'EXT PM', 'EXTENDED HOURS', 'GTC+EXTENDED']"
    Me.AdxExcelParameterDescriptor37.ParameterName = "Duration"
    '
    'AdxExcelParameterDescriptor38
    '
    Me.AdxExcelParameterDescriptor38.ParameterName = "SymbolOption"
    '
    'AdxExcelParameterDescriptor39
    '
    Me.AdxExcelParameterDescriptor39.ParameterName = "Price"
    '
    'AdxExcelParameterDescriptor40
    '
    Me.AdxExcelParameterDescriptor40.ParameterName = "TriggerPrice"
    '
    'AdxExcelFunctionDescriptor5
    '
    Me.AdxExcelFunctionDescriptor5.FunctionName = "TradeMultiLegThinkOrSwim"
    Me.AdxExcelFunctionDescriptor5.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor41)
    Me.AdxExcelFunctionDescriptor5.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor42)
    Me.AdxExcelFunctionDescriptor5.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor43)
    Me.AdxExcelFunctionDescriptor5.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor44)
    Me.AdxExcelFunctionDescriptor5.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor45)
    Me.AdxExcelFunctionDescriptor5.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor46)
    Me.AdxExcelFunctionDescriptor5.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor47)
    Me.AdxExcelFunctionDescriptor5.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor48)
    Me.AdxExcelFunctionDescriptor5.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor49)
    Me.AdxExcelFunctionDescriptor5.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor50)
    Me.AdxExcelFunctionDescriptor5.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor51)
    Me.AdxExcelFunctionDescriptor5.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor52)
    Me.AdxExcelFunctionDescriptor5.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor53)
    Me.AdxExcelFunctionDescriptor5.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor54)
    '
    'AdxExcelParameterDescriptor41
    '
    Me.AdxExcelParameterDescriptor41.Description = "['MARKET', 'LIMIT']"
    Me.AdxExcelParameterDescriptor41.ParameterName = "OrderType"
    '
    'AdxExcelParameterDescriptor42
    '
    Me.AdxExcelParameterDescriptor42.ParameterName = "Price"
    '
    'AdxExcelParameterDescriptor43
    '
    Me.AdxExcelParameterDescriptor43.ParameterName = "SymbolOption1"
    '
    'AdxExcelParameterDescriptor44
    '
    Me.AdxExcelParameterDescriptor44.ParameterName = "Quantity1"
    '
    'AdxExcelParameterDescriptor45
    '
    Me.AdxExcelParameterDescriptor45.Description = "['BUY','SELL']"
    Me.AdxExcelParameterDescriptor45.ParameterName = "OrderSide1"
    '
    'AdxExcelParameterDescriptor46
    '
    Me.AdxExcelParameterDescriptor46.ParameterName = "SymbolOption2"
    '
    'AdxExcelParameterDescriptor47
    '
    Me.AdxExcelParameterDescriptor47.ParameterName = "Quantity2"
    '
    'AdxExcelParameterDescriptor48
    '
    Me.AdxExcelParameterDescriptor48.Description = "['BUY','SELL']"
    Me.AdxExcelParameterDescriptor48.ParameterName = "OrderSide2"
    '
    'AdxExcelParameterDescriptor49
    '
    Me.AdxExcelParameterDescriptor49.ParameterName = "SymbolOption3"
    '
    'AdxExcelParameterDescriptor50
    '
    Me.AdxExcelParameterDescriptor50.ParameterName = "Quantity3"
    '
    'AdxExcelParameterDescriptor51
    '
    Me.AdxExcelParameterDescriptor51.Description = "['BUY','SELL']"
    Me.AdxExcelParameterDescriptor51.ParameterName = "OrderSide3"
    '
    'AdxExcelParameterDescriptor52
    '
    Me.AdxExcelParameterDescriptor52.ParameterName = "SymbolOption4"
    '
    'AdxExcelParameterDescriptor53
    '
    Me.AdxExcelParameterDescriptor53.ParameterName = "Quantity4"
    '
    'AdxExcelParameterDescriptor54
    '
    Me.AdxExcelParameterDescriptor54.Description = "['BUY','SELL']"
    Me.AdxExcelParameterDescriptor54.ParameterName = "OrderSide4"
    '
    'NorriRiaTrading
    '
    Me.ModuleName = "NorriRia -  Trading"

  End Sub

    ''' <summary>
    ''' Designer-created descriptor components. The numbers in their names follow creation order,
    ''' not parameter order, which the ParameterDescriptors.Add calls in InitializeComponent set;
    ''' for example, parameter descriptor 17 is the first parameter of the third function.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionCategory_MarketXLTrading As ADXExcelFunctionCategory
    Friend WithEvents AdxExcelFunctionDescriptor1 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor2 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelParameterDescriptor1 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor2 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor3 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor4 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor5 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor6 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor7 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor8 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor9 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor10 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor11 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor12 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor13 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor14 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor15 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor16 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor3 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelParameterDescriptor17 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor30 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor31 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor18 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor19 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor20 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor21 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor22 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor23 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor24 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor25 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor26 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor27 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor28 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor29 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor4 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor5 As ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelParameterDescriptor32 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor33 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor34 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor35 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor36 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor37 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor38 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor39 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor40 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor41 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor42 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor43 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor44 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor45 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor46 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor47 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor48 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor49 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor50 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor51 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor52 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor53 As ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor54 As ADXExcelParameterDescriptor

    ''' <summary>
    ''' The container is created on first request when it is still Nothing, so the base module
    ''' always receives one. Later calls return that same instance.
    ''' </summary>
    Public Overrides Function GetContainer() As System.ComponentModel.IContainer
    If components Is Nothing Then
      components = New System.ComponentModel.Container 
    End If
    
    Return components      
    
  End Function

    
  ''' <summary>
  ''' Shared methods behind the worksheet functions: the five Trade functions named by the
  ''' descriptors above, their validation and symbol-format helpers, and private text builders. The
  ''' two Tradier functions send their order through GroupCalls.FetchControlPlaneWrite, while the
  ''' two ThinkOrSwim functions build order text locally and return it. The fields msg and
  ''' checkError are shared by all calls in the session.
  ''' </summary>
  Friend Class XLLContainer

    ''' <summary>
    ''' Gives this container the running XLL module through ADXXLLModule.CurrentInstance.
    ''' </summary>
    Friend Shared ReadOnly Property _Module() As ADXXLLModule
      Get
        Return ADXXLLModule.CurrentInstance
      End Get
    End Property

    ''' <summary>
    ''' Returned as the cell value by every Trade function when Licensing.IsLicenseValid fails.
    ''' </summary>
    Shared msg As String = "Invalid License, please purchase your license from https://addin-vendor.example/pricing/"

    ''' <summary>
    ''' Shared by every call. TradeSingleLegTradier and TradeMultiLegTradier set it to True after
    ''' putting a link on an active cell that showed "0". From then on, both delete the hyperlinks
    ''' at the calling cell again before sending. Nothing in this class sets it back to False.
    ''' </summary>
    Shared checkError As Boolean = False

     ''' <summary>
     ''' Returns the reply text for a URL. It comes from the shared cache when the cache holds one,
     ''' otherwise from a queued request or a direct one.
     ''' </summary>
     Public Shared Function WebClientAlternative_string(ByVal myurl As String, Optional ByVal Cached As Boolean = True, Optional ByVal WaitList As Boolean = True) As Object
        Try

            ' The cache key is the form WebRequestHelper.ShortURL returns, upper-cased, so two
            ' URLs that differ only in letter case share one entry. The u query value added
            ' further down is not part of the key.
            Dim shorturl As String = NorriRia.Common.WebRequestHelper.ShortURL(myurl, publicvars.mainurlforapisetting).ToUpper
            ' When a refresh is pending, this key is dropped first, so the lookup below misses and
            ' the URL is fetched again.
            If publicvars.NeedUpdateCacheData Then publicvars.mycache.ClearKeys({shorturl})
            Dim cachedValue As String = publicvars.mycache.GetCacheValue(shorturl)
            ' On a hit, GroupCalls' async attempts for the key are cleared before the cached text
            ' is returned, just as after a direct fetch.
            If cachedValue IsNot Nothing Then
                GroupCalls.ClearAsyncAttempts(shorturl)
                Return cachedValue
            End If

            ' With WaitList set, GroupCalls.TryEnqueueAsync gets both the full URL and the key
            ' first. A non-Nothing reply from it is returned as is and is not added to the cache
            ' here.
            If WaitList Then
                Dim waitValue As String = GroupCalls.TryEnqueueAsync(myurl, shorturl)

                If waitValue IsNot Nothing Then
                    Return waitValue
                End If
            End If

            ' Direct path: the encrypted user name is appended as the u query value, the reply is
            ' cached under the key, and the key's attempts are cleared.
            Dim json_object As String = NorriRia.Common.WebRequestHelper.GetShortString(String.Format("{0}?u={1}", myurl, publicvars.NorriRiaEncryptedUsername))

            publicvars.mycache.Add(shorturl, json_object, True)
            GroupCalls.ClearAsyncAttempts(shorturl)
            Return json_object
        Catch ex As Exception
            ' Any failure in the cache, queue or request calls is logged and turns into "NA".
            Logging.LogMessageToFile(ex, Nothing)
            Return "NA"
        End Try

     End Function
     ''' <summary>
     ''' Reorders an option symbol for TradeSingleLegThinkOrSwim. Spaces become underscores, the
     ''' text is split on "_", and part 0 lower-cased is joined with parts 2, 1, 3, 4 and 5, with
     ''' "$" and "'" removed. For example, "ABC X Y Z W V" gives "abc_Y_X_Z_W_V".
     ''' </summary>
     Public Shared Function NewSingleOSFormatOptionSymbol(ByVal OptionSymbol As String) As Object
        ' ExcelHelper.CheckSymbol must accept the text first; otherwise the result is "NA" without
        ' any split.
        If Not ExcelHelper.CheckSymbol(OptionSymbol) Then Return "NA"

        Try

            Dim outputString As String = ""
            ' Every space becomes its own separator, so two spaces in a row give an empty part.
            ' For example, "ABC  X" splits into "ABC", "" and "X", shifting every later part by
            ' one.
            outputString = OptionSymbol.Replace(" ", "_")
            Dim getValue() As String = outputString.Split("_"c)
            ' Fewer than six parts makes an index throw here, and the catch returns "NA". Parts
            ' after the sixth are dropped.
            outputString = getValue(0).ToLower & " " & getValue(2) & " " & getValue(1) & " " & getValue(3) & " " & getValue(4) & " " & getValue(5)
            outputString = outputString.Replace(" ", "_")
            outputString = outputString.Replace("$", "")
            outputString = outputString.Replace("'", "")
            Return outputString

        Catch ex As Exception
            Logging.LogMessageToFile(ex, Nothing)
            Return "NA"
        End Try

    End Function
    ''' <summary>
    ''' Same reordering as NewSingleOSFormatOptionSymbol, with the quantity and side appended as
    ''' fields 6 and 7. MultiLegTradeTos depends on this layout: it reads field 0 as the underlying,
    ''' fields 1 to 3 as the symbol text, 4 and 5 as the qty and effect columns, 6 as the count it
    ''' signs and 7 as the side.
    ''' </summary>
    Public Shared Function NewFormatOptionSymbol(ByVal OptionSymbol As String, ByVal Quantity As Integer, ByVal OrderSide As String) As Object
        If Not ExcelHelper.CheckSymbol(OptionSymbol) Then Return "NA"
        Try

            Dim outputString As String = ""
            outputString = OptionSymbol.Replace(" ", "_")
            Dim getValue() As String = outputString.Split("_"c)
            ' Example: "ABC X Y Z W V" with quantity 2 and side "buy" gives "abc_Y_X_Z_W_V_2_buy".
            ' A side containing spaces is turned into extra fields by the replace on the next
            ' line.
            outputString = getValue(0).ToLower & " " & getValue(2) & " " & getValue(1) & " " & getValue(3) & " " & getValue(4) & " " & getValue(5) & " " & Quantity & " " & OrderSide
            outputString = outputString.Replace(" ", "_")
            outputString = outputString.Replace("$", "")
            outputString = outputString.Replace("'", "")
            Return outputString

        Catch ex As Exception
            Logging.LogMessageToFile(ex, Nothing)
            Return "NA"
        End Try

    End Function
    ''' <summary>
    ''' Used by both ThinkOrSwim functions. A 22-character text starting with "@" is converted by
    ''' OptionSymbolConvert from "QM" to "ET"; one of 16 to 20 characters is returned unchanged. Any
    ''' other length, or an empty or Nothing input, gives "error", and an exception gives "NA".
    ''' </summary>
    Public Shared Function ValidateOptionSymbolNew(ByVal OptionSymbol As String) As Object

        Try
            Dim outputString As String = ""
            If String.IsNullOrEmpty(OptionSymbol) Then Return "error"
            ' And evaluates both sides here, but the empty case has already returned, so First
            ' always finds a character.
            If OptionSymbol.Length = 22 And OptionSymbol.First = "@" Then
                outputString = XLLModule1.XLLContainer.OptionSymbolConvert(OptionSymbol, "QM", "ET")
            ElseIf OptionSymbol.Length > 15 And OptionSymbol.Length < 21 Then
                Return OptionSymbol
            Else
                Return "error"
            End If
            Return outputString
        Catch ex As Exception
            Logging.LogMessageToFile(ex, Nothing)
            Return "NA"
        End Try
    End Function
    ''' <summary>
    ''' Same length rules as ValidateOptionSymbolNew, but "@" symbols are converted with "TR" as the
    ''' target. TradeMultiLegTradier calls this, and TradeSingleLegTradier applies the same rules
    ''' inline.
    ''' </summary>
    Public Shared Function ValidateOptionSymbol(ByVal OptionSymbol As String) As Object

        Try
            Dim outputString As String = ""
            If String.IsNullOrEmpty(OptionSymbol) Then Return "error"
            If OptionSymbol.Length = 22 And OptionSymbol.First = "@" Then
                outputString = XLLModule1.XLLContainer.OptionSymbolConvert(OptionSymbol, "QM", "TR")
            ElseIf OptionSymbol.Length > 15 And OptionSymbol.Length < 21 Then
                Return OptionSymbol
            Else
                Return "error"
            End If
            Return outputString
        Catch ex As Exception
            Logging.LogMessageToFile(ex, Nothing)
            Return "NA"
        End Try
    End Function
    ''' <summary>
    ''' Sends a single-leg order through GroupCalls.FetchControlPlaneWrite and returns the cleaned
    ''' reply. When an input fails, it returns a message naming the first failing input instead.
    ''' </summary>
    Public Shared Function TradeSingleLegOrion(ByVal Symbol As String, ByVal Quantity As Integer, ByVal Price As Double, ByVal OrderSide As String, ByVal OrderType As String, Optional ByVal Exchange As String = "", Optional ByVal TriggerPrice As String = "") As Object

        If Not Licensing.IsLicenseValid() Then
            Return msg
        End If
        ' Only a call from the active cell goes on. When Excel recalculates the formula from any
        ' other cell, the value cached for the caller is returned, so a recalculation does not
        ' send the order again.
        If Not XLLModule1.XLLContainer.IsCallerActiveCell() Then
            Return XLLModule1.XLLContainer.GetCallerCachedValue()
        End If

        ' An empty or Nothing Symbol ends the call with the generic input message before the
        ' format checks below.
        If String.IsNullOrEmpty(Symbol) OrElse
            String.IsNullOrEmpty(Quantity.ToString) OrElse
            String.IsNullOrEmpty(Price.ToString) OrElse
            String.IsNullOrEmpty(OrderType.ToString) OrElse
            String.IsNullOrEmpty(OrderSide.ToString) Then
            Return "Please check your inputs"
        End If

        ' Regex Match gives Index 0 both when there is no digit and when the first character is a
        ' digit, so i < 1 means no digit after position 0. "MSFT" gives 0 and passes as a ticker
        ' of at most five characters. "MSFT210331C00300000" (19 characters) has its first digit at
        ' 4 and is kept by the 13-to-19 length rule instead.
        Dim i = System.Text.RegularExpressions.Regex.Match(Symbol, "\d").Index
        If i < 1 AndAlso Symbol.Length <= 5 Then
            Symbol = Symbol
        ElseIf Symbol.Length = 22 And Symbol.First = "@" Then
            Symbol = XLLModule1.XLLContainer.OptionSymbolConvert(Symbol, "QM", "ON")
        ElseIf Symbol.Length > 12 And Symbol.Length < 20 Then
            Symbol = Symbol
        Else
            Return "Symbol has an invalid format.Please check your inputs."
        End If

        ' Quantity and Price arrive already typed, so these parses run on their string forms. The
        ' side and type parses map the text onto the OrderSide and OrderType enums, and each
        ' failure returns its own message.
        Dim parsedQuantity As Integer
        If Not Quantity.ToString.TryParseToInteger(parsedQuantity) Then Return "Quantity has an invalid format. Please check your inputs."

        Dim parsedPrice As Double
        If Not Price.ToString.TryParseToDouble(parsedPrice) Then Return "Price has an invalid format. Please check your inputs."

        Dim parsedOrderSide As OrderSide
        If Not OrderSide.ToString.TryParseToOrderSide(parsedOrderSide) Then Return "Order side is invalid. Please check your inputs."

        Dim parsedOrderType As OrderType
        If Not OrderType.ToString.TryParseToOrderType(parsedOrderType) Then Return "Order type is invalid. Please check your inputs."

        Dim parsed_platform As String = TradingPlatform.Orion.ToString()

        Dim fetchedValue As Object
        Try
            ' Request path after the configured API base: singleLegTrade/symbol/quantity/side name
            ' without underscores/type name/price/platform, where the platform is the
            ' TradingPlatform enum name.
            fetchedValue = GroupCalls.FetchControlPlaneWrite($"{publicvars.mainurlforapisetting}singleLegTrade/{Symbol.Trim}/{parsedQuantity}/{parsedOrderSide.ToString.Replace("_", "")}/{parsedOrderType.ToString()}/{parsedPrice}/{parsed_platform}")
            ' WorksheetFunction.Clean strips non-printing characters from the reply before it
            ' reaches the cell. A failure in the request or here returns "NA" without logging.
            fetchedValue = AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.Clean(fetchedValue)

            Return fetchedValue
        Catch ex As Exception
            Return "NA"
        End Try

    End Function
    ''' <summary>
    ''' Sends a single-leg equity or option order for the Tradier platform and shows the reply in
    ''' the cell. A reply containing "http" is turned into a hyperlink labelled "TradierLink".
    ''' </summary>
    Public Shared Function TradeSingleLegTradier(ByVal TradeType As String, ByVal Symbol As String, Quantity As Integer, ByVal OrderSide As String, ByVal OrderType As String, Optional Duration As String = "day", Optional ByVal SymbolOption As String = "", Optional ByVal Price As Double = 0, Optional ByVal TriggerPrice As Double = 0) As Object

        Dim parsedOrderSide As OrderSide
        Dim parsedOrderType As OrderType
        Dim parsedQuantity As Integer
        Dim parsedPrice As Double
        Dim parsedTriggerPrice As Double

        Dim wc = New System.Net.WebClient()

        If Not Licensing.IsLicenseValid() Then
            Return msg
        End If
        ' As in TradeSingleLegOrion, only a call from the active cell goes on; other calls get the
        ' caller's cached value.
        If Not XLLModule1.XLLContainer.IsCallerActiveCell() Then
            Return XLLModule1.XLLContainer.GetCallerCachedValue()
        End If
        ' The active cell is kept for placing the reply below, and hyperlinks left at the calling
        ' cell by an earlier call are removed. A failure here is logged and the call goes on,
        ' possibly with callerCell still Nothing.
        Dim callerCell As Excel.Range = Nothing
        Try
            Dim app As Excel._Application = AddinModule.CurrentInstance.ExcelApp
            callerCell = app.ActiveCell

            Dim callerAddress As Excel.Range = DirectCast(XLLModule1.XLLContainer.GetCallerAddress(), Excel.Range)

            If callerAddress IsNot Nothing Then
                callerAddress.Hyperlinks.Delete()
            End If
        Catch ex As Exception
            Logging.LogMessageToFile(ex, Nothing)
        End Try
        ' Any trade type containing "option" after trimming and lower-casing, such as "Option",
        ' becomes "options", the name the parse and later checks expect. A failed parse leaves the
        ' enum's default 0, which the next check rejects.
        If TradeType.Trim.ToLower.Contains("option") Then TradeType = "options"
        Dim parsedType As TradierClasses
        [Enum].TryParse(Of TradierClasses)(TradeType.ToString.Trim.ToLower, parsedType)
        If parsedType < 1 Then Return "Tradetype can be either equity or option"

        ' Equity orders need symbol, side and order type; options also need SymbolOption and
        ' Duration. A trade type that is neither ends the call.
        If TradeType.ToLower = "equity" Then
            If String.IsNullOrEmpty(Symbol) OrElse
            String.IsNullOrEmpty(TradeType.ToString) OrElse
            String.IsNullOrEmpty(Quantity.ToString) OrElse
            String.IsNullOrEmpty(OrderType.ToString) OrElse
            String.IsNullOrEmpty(OrderSide.ToString) Then
                Return "Please check your inputs"
            End If
        ElseIf TradeType.ToLower = "options" Then
            If String.IsNullOrEmpty(Symbol) OrElse
            String.IsNullOrEmpty(TradeType.ToString) OrElse
            String.IsNullOrEmpty(SymbolOption.ToString) OrElse
            String.IsNullOrEmpty(Quantity.ToString) OrElse
            String.IsNullOrEmpty(OrderType.ToString) OrElse
            String.IsNullOrEmpty(Duration.ToString) OrElse
            String.IsNullOrEmpty(OrderSide.ToString) Then
                Return "Please check your inputs"
            End If
        Else
            Return "Tradetype can be either equity or option"
        End If

        ' For equity, a plain ticker of at most five characters with no digit after position 0
        ' clears SymbolOption. The option-symbol segment of the request then falls back to Symbol.
        Dim i = System.Text.RegularExpressions.Regex.Match(Symbol, "\d").Index
        If TradeType.Contains(TradierClasses.equity.ToString) Then
            If i < 1 AndAlso Symbol.Length <= 5 Then
                Symbol = Symbol
                SymbolOption = ""
            End If
        ElseIf TradeType.Contains("option") Then
            If String.IsNullOrEmpty(SymbolOption) Then
                Return "Symbol option is required.Please check your inputs"
            End If
            If TradeType.ToLower <> "options" Then
                Return "Tradetype is selected other than options"
            End If
            ' Option symbols follow ValidateOptionSymbol's rules inline: 22 characters starting
            ' with "@" are converted to the "TR" form, 16 to 20 characters are kept, and anything
            ' else is rejected.
            If SymbolOption.Length = 22 And SymbolOption.First = "@" Then
                SymbolOption = XLLModule1.XLLContainer.OptionSymbolConvert(SymbolOption, "QM", "TR")
            ElseIf SymbolOption.Length > 15 And SymbolOption.Length < 21 Then
                SymbolOption = SymbolOption
            Else
                Return "Symbol option has an invalid format.Please check your inputs."
            End If
        End If
        ' Once an earlier call has set checkError, the calling cell's hyperlinks are removed again
        ' here, before the side, type and quantity parses.
        If checkError Then
            Dim callerAddress As Excel.Range = DirectCast(XLLModule1.XLLContainer.GetCallerAddress(), Excel.Range)
            callerAddress.Hyperlinks.Delete()
        End If

        If Not OrderSide.ToString.TryParseToOrderSide(parsedOrderSide) Then Return "Order side is invalid. Please check your inputs."

        If Not OrderType.ToString.TryParseToOrderType(parsedOrderType) Then Return "Order type is invalid. Please check your inputs."

        If Not Quantity.ToString.TryParseToInteger(parsedQuantity) Then Return "Quantity has an invalid format. Please check your inputs."

        ' For MARKET orders in either class, Price and TriggerPrice are not parsed, so parsedPrice
        ' stays 0 in the request. Other types parse both, and the parse results are not checked.
        If TradeType.ToLower = "equity" And parsedOrderType.ToString = NorriRia.Utilities.Models.Enums.OrderType.MARKET.ToString Then

        ElseIf TradeType.ToLower = "options" And parsedOrderType.ToString = NorriRia.Utilities.Models.Enums.OrderType.MARKET.ToString Then

        Else
            Price.ToString.TryParseToDouble(parsedPrice)
            TriggerPrice.ToString.TryParseToDouble(parsedTriggerPrice)
        End If

        Dim parsed_platform As String
        parsed_platform = TradingPlatform.Tradier.ToString()

        ' An empty Duration becomes "day". The lower-cased text is parsed into TradingDuration,
        ' and a text that names no member leaves the enum's default value.
        If String.IsNullOrEmpty(Duration.ToString) Then Duration = "day"
        Dim parsedTradingDuration As TradingDuration
        [Enum].TryParse(Of TradingDuration)(Duration.ToString.ToLower, parsedTradingDuration)

        Dim fetchedValue As Object
        Try
            Dim parsedTradierType As String
            ' The request carries "option" where the TradierClasses name is "options"; equity
            ' keeps its enum name.
            If parsedType.ToString = "options" Then
                parsedTradierType = "option"
            Else
                parsedTradierType = parsedType.ToString
            End If
            ' With no option symbol, Symbol is repeated in its place, so every request has the
            ' same nine segments after singleLegTradeTradier.
            If String.IsNullOrEmpty(SymbolOption.ToString) Then SymbolOption = Symbol.Trim
            ' Path: class/symbol/quantity/side/order type/option symbol/price/trigger/duration,
            ' with side and type names lower-cased and stripped of underscores. The two equity
            ' branches send Symbol in the option-symbol segment, while the option branches send
            ' SymbolOption; the trigger segment carries TriggerPrice as passed.
            If TradeType.ToLower = "equity" And parsedOrderType.ToString = NorriRia.Utilities.Models.Enums.OrderType.MARKET.ToString Then
                fetchedValue = GroupCalls.FetchControlPlaneWrite($"{publicvars.mainurlforapisetting}singleLegTradeTradier/{parsedType.ToString}/{Symbol.Trim}/{parsedQuantity}/{parsedOrderSide.ToString.Replace("_", "").ToLower()}/{parsedOrderType.ToString.Replace("_", "").ToLower()}/{Symbol.Trim}/{parsedPrice}/{TriggerPrice}/{parsedTradingDuration.ToString.ToLower()}")
            ElseIf TradeType.ToLower = "equity" And parsedOrderType.ToString = NorriRia.Utilities.Models.Enums.OrderType.LIMIT.ToString Then
                fetchedValue = GroupCalls.FetchControlPlaneWrite($"{publicvars.mainurlforapisetting}singleLegTradeTradier/{parsedType.ToString}/{Symbol.Trim}/{parsedQuantity}/{parsedOrderSide.ToString.Replace("_", "").ToLower()}/{parsedOrderType.ToString.Replace("_", "").ToLower()}/{Symbol.Trim}/{parsedPrice}/{TriggerPrice}/{parsedTradingDuration.ToString.ToLower()}")
            ElseIf parsedTradierType.ToLower = "option" And parsedOrderType.ToString = NorriRia.Utilities.Models.Enums.OrderType.MARKET.ToString Then
                fetchedValue = GroupCalls.FetchControlPlaneWrite($"{publicvars.mainurlforapisetting}singleLegTradeTradier/{parsedTradierType.ToString}/{Symbol.Trim}/{parsedQuantity}/{parsedOrderSide.ToString.Replace("_", "").ToLower()}/{parsedOrderType.ToString.Replace("_", "").ToLower()}/{SymbolOption}/{parsedPrice}/{TriggerPrice}/{parsedTradingDuration.ToString.ToLower()}")
            Else
                fetchedValue = GroupCalls.FetchControlPlaneWrite($"{publicvars.mainurlforapisetting}singleLegTradeTradier/{parsedTradierType.ToString}/{Symbol.Trim}/{parsedQuantity}/{parsedOrderSide.ToString.Replace("_", "").ToLower()}/{parsedOrderType.ToString.Replace("_", "").ToLower()}/{SymbolOption}/{parsedPrice}/{TriggerPrice}/{parsedTradingDuration.ToString.ToLower()}")
            End If

            ' Reply placement depends on the active cell. If it is empty, the link goes at the
            ' calling cell; if it shows "0", the link goes on the active cell and checkError is
            ' set; any other value puts the link at the calling cell. If callerCell is still
            ' Nothing from the earlier step, this line throws and the catch returns "NA".
            callerCell.Hyperlinks.Delete()
            Dim cellValue As String
            Dim c1 As Excel.Range
            If callerCell.Value() Is Nothing Then
                c1 = DirectCast(XLLModule1.XLLContainer.GetCallerAddress(), Excel.Range)
                c1.Hyperlinks.Delete()
                If fetchedValue.ToString.Contains("http") Then
                    ' Hyperlinks.Add takes the reply as the address and "TradierLink" as the text
                    ' to display. The function returns the same text, so the cell value matches
                    ' the link label.
                    c1.Hyperlinks.Add(c1, fetchedValue, Type.Missing, Type.Missing, "TradierLink")
                    Return "TradierLink"
                Else
                    Return fetchedValue
                End If
            Else
                cellValue = callerCell.Value().ToString

                If cellValue.ToString() = "0" Then
                    If fetchedValue.ToString.Contains("http") Then
                        callerCell.Hyperlinks.Add(callerCell, fetchedValue, Type.Missing, Type.Missing, "TradierLink")
                        checkError = True
                        Return "TradierLink"
                    Else
                        callerCell.Hyperlinks.Delete()
                        Return fetchedValue
                    End If
                Else
                    c1 = DirectCast(XLLModule1.XLLContainer.GetCallerAddress(), Excel.Range)
                    c1.Hyperlinks.Delete()
                    If fetchedValue.ToString.Contains("http") Then

                        c1.Hyperlinks.Add(c1, fetchedValue, Type.Missing, Type.Missing, "TradierLink")
                        Return "TradierLink"
                    Else
                        Return fetchedValue
                    End If
                End If
            End If
        Catch ex As Exception
            Return "NA"
        End Try

    End Function
    ''' <summary>
    ''' Sends one multi-leg option order of up to four legs through
    ''' GroupCalls.FetchControlPlaneWrite and places the reply the way TradeSingleLegTradier does.
    ''' </summary>
    Public Shared Function TradeMultiLegTradier(ByVal OrderType As String, Duration As String, Price As Double, ByVal SymbolOption1 As String, Quantity1 As Integer, ByVal OrderSide1 As String, Optional ByVal SymbolOption2 As String = "", Optional ByVal Quantity2 As Integer = 0, Optional ByVal OrderSide2 As String = "", Optional ByVal SymbolOption3 As String = "", Optional ByVal Quantity3 As Integer = 0, Optional ByVal OrderSide3 As String = "", Optional ByVal SymbolOption4 As String = "", Optional ByVal Quantity4 As Integer = 0, Optional ByVal OrderSide4 As String = "") As Object
        Dim parsedOrderSide1 As OrderSide
        Dim parsedOrderSide2 As OrderSide
        Dim parsedOrderSide3 As OrderSide
        Dim parsedOrderSide4 As OrderSide
        Dim parsedOrderType As OrderType
        Dim parsedQuantity1 As Integer
        Dim parsedQuantity2 As Integer
        Dim parsedQuantity3 As Integer
        Dim parsedQuantity4 As Integer
        Dim wc = New System.Net.WebClient()

        If Not Licensing.IsLicenseValid() Then
            Return msg
        End If
        ' Only a call from the active cell sends the order; other recalculations return the
        ' caller's cached value.
        If Not XLLModule1.XLLContainer.IsCallerActiveCell() Then
            Return XLLModule1.XLLContainer.GetCallerCachedValue()
        End If
        Dim callerCell As Excel.Range = Nothing
        Try
            Dim app As Excel._Application = AddinModule.CurrentInstance.ExcelApp
            callerCell = app.ActiveCell

            Dim callerAddress As Excel.Range = DirectCast(XLLModule1.XLLContainer.GetCallerAddress(), Excel.Range)

            If callerAddress IsNot Nothing Then
                callerAddress.Hyperlinks.Delete()
            End If
        Catch ex As Exception
            Logging.LogMessageToFile(ex, Nothing)
        End Try
        ' MultiLegValidation receives OrderType in its TradeType slot. A non-empty reply is the
        ' message shown in the cell.
        Dim validate = MultiLegValidation(OrderType, Quantity1, OrderSide1, Price, Duration)
        If Not String.IsNullOrEmpty(validate) Then
            Return validate
        Else
            ' Leg 1 must pass ValidateOptionSymbol, and the converted text replaces the argument
            ' in the request.
            SymbolOption1 = ValidateOptionSymbol(SymbolOption1)
            If SymbolOption1 = "error" Or SymbolOption1 = "" Then
                Return "Symbol option is required.Please check your inputs"
            Else

                '## second value validation
                If Quantity2 > 0 And OrderSide2 <> "" And SymbolOption2 <> "" Then
                    SymbolOption2 = ValidateOptionSymbol(SymbolOption2)
                    If SymbolOption2 = "error" Or SymbolOption2 = "" Then
                        Return "Symbol option is required.Please check your inputs"
                    Else
                        Dim validateLeg2 = MultiLegValidation(OrderType, Quantity2, OrderSide2, Price, Duration)
                        If Not String.IsNullOrEmpty(validateLeg2) Then
                            Return validateLeg2
                        End If
                    End If
                End If
                '## third value validation
                If Quantity3 > 0 And OrderSide3 <> "" And SymbolOption3 <> "" Then
                    SymbolOption3 = ValidateOptionSymbol(SymbolOption3)
                    If SymbolOption3 = "error" Or SymbolOption3 = "" Then
                        Return "Symbol option is required.Please check your inputs"
                    Else
                        Dim validateLeg3 = MultiLegValidation(OrderType, Quantity3, OrderSide3, Price, Duration)
                        If Not String.IsNullOrEmpty(validateLeg3) Then
                            Return validateLeg3
                        End If
                    End If
                End If
                '## fourth value validation
                If Quantity4 > 0 And OrderSide4 <> "" And SymbolOption4 <> "" Then
                    SymbolOption4 = ValidateOptionSymbol(SymbolOption4)
                    If SymbolOption4 = "error" Or SymbolOption4 = "" Then
                        Return "Symbol option is required.Please check your inputs"
                    Else
                        Dim validateLeg4 = MultiLegValidation(OrderType, Quantity4, OrderSide4, Price, Duration)
                        If Not String.IsNullOrEmpty(validateLeg4) Then
                            Return validateLeg4
                        End If
                    End If
                End If
                If checkError Then
                    Dim callerAddress As Excel.Range = DirectCast(XLLModule1.XLLContainer.GetCallerAddress(), Excel.Range)
                    callerAddress.Hyperlinks.Delete()
                End If
            End If

        End If

        ' Sides 2 to 4 are parsed only when given; an ungiven side keeps the enum's default for
        ' the request.
        If Not OrderSide1.ToString.TryParseToOrderSide(parsedOrderSide1) Then Return "Order side is invalid. Please check your inputs."
        If OrderSide2 <> "" Then
            If Not OrderSide2.ToString.TryParseToOrderSide(parsedOrderSide2) Then Return "Order side 2 is invalid. Please check your inputs."
        End If
        If OrderSide3 <> "" Then
            If Not OrderSide3.ToString.TryParseToOrderSide(parsedOrderSide3) Then Return "Order side 3 is invalid. Please check your inputs."
        End If
        If OrderSide4 <> "" Then
            If Not OrderSide4.ToString.TryParseToOrderSide(parsedOrderSide4) Then Return "Order side 4 is invalid. Please check your inputs."
        End If

        If Not OrderType.ToString.TryParseToOrderType(parsedOrderType) Then Return "Order type is invalid. Please check your inputs."

        ' CREDIT and DEBIT orders need a positive Price; other order types may send 0.
        If (parsedOrderType = NorriRia.Utilities.Models.Enums.OrderType.CREDIT Or parsedOrderType = NorriRia.Utilities.Models.Enums.OrderType.DEBIT) And Price <= 0 Then Return "Please enter limit price when the type is credit or debit."
        If Not Quantity1.ToString.TryParseToInteger(parsedQuantity1) Then Return "Quantity has an invalid format. Please check your inputs."
        If Quantity2.ToString <> "" Then
            If Not Quantity2.ToString.TryParseToInteger(parsedQuantity2) Then Return "Quantity number 2 has an invalid format. Please check your inputs."
        End If
        If Quantity3.ToString <> "" Then
            If Not Quantity3.ToString.TryParseToInteger(parsedQuantity3) Then Return "Quantity number 3 has an invalid format. Please check your inputs."
        End If
        If Quantity4.ToString <> "" Then
            If Not Quantity4.ToString.TryParseToInteger(parsedQuantity4) Then Return "Quantity number 4 has an invalid format. Please check your inputs."
        End If
        Dim parsedPrice As Double = 0
        If Not Price.ToString.TryParseToDouble(parsedPrice) Then Return "Price has an invalid format. Please check your inputs."
        Dim parsed_platform As String
        parsed_platform = TradingPlatform.Tradier.ToString()

        If String.IsNullOrEmpty(Duration.ToString) Then Duration = "day"
        Dim parsedTradingDuration As TradingDuration
        [Enum].TryParse(Of TradingDuration)(Duration.ToString.ToLower, parsedTradingDuration)

        Dim fetchedValue As Object
        Try
            ' Path: multilegtradetradier/order type/leg 1 symbol/quantity/side, then for legs 2 to
            ' 4 either the same triple or "default/quantity/default", then the duration name and
            ' the price. A one-leg call with the unused quantities at 0 gives
            ' .../default/0/default/default/0/default/default/0/default/duration/price.
            Dim stringtomake As String = $"{publicvars.mainurlforapisetting}multilegtradetradier/{parsedOrderType.ToString}/{SymbolOption1.Trim}/{parsedQuantity1}/{parsedOrderSide1.ToString.Replace("_", "").ToLower}"
            If SymbolOption2 <> "" Then
                stringtomake += $"/{SymbolOption2.Trim}/{parsedQuantity2}/{parsedOrderSide2.ToString.Replace("_", "").ToLower}"
            Else
                stringtomake += $"/default/{parsedQuantity2}/default"
            End If
            If SymbolOption3 <> "" Then
                stringtomake += $"/{SymbolOption3.Trim}/{parsedQuantity3}/{parsedOrderSide3.ToString.Replace("_", "").ToLower}"
            Else
                stringtomake += $"/default/{parsedQuantity3}/default"
            End If
            If SymbolOption4 <> "" Then
                stringtomake += $"/{SymbolOption4.Trim}/{parsedQuantity4}/{parsedOrderSide4.ToString.Replace("_", "").ToLower}"
            Else
                stringtomake += $"/default/{parsedQuantity4}/default"
            End If

            ' Unlike the single-leg path, the duration name is sent with its enum casing rather
            ' than lower-cased.
            fetchedValue = GroupCalls.FetchControlPlaneWrite(stringtomake & "/" & parsedTradingDuration.ToString() & "/" & parsedPrice)

            ' Same placement rules as TradeSingleLegTradier. An empty active cell or any value
            ' other than "0" puts the link at the calling cell, while "0" puts it on the active
            ' cell and sets checkError.
            callerCell.Hyperlinks.Delete()
            Dim cellValue As String
            Dim c1 As Excel.Range
            If callerCell.Value() Is Nothing Then
                c1 = DirectCast(XLLModule1.XLLContainer.GetCallerAddress(), Excel.Range)
                c1.Hyperlinks.Delete()
                If fetchedValue.ToString.Contains("http") Then
                    c1.Hyperlinks.Add(c1, fetchedValue, Type.Missing, Type.Missing, "TradierLink")
                    Return "TradierLink"
                Else
                    Return fetchedValue
                End If
            Else
                cellValue = callerCell.Value().ToString

                If cellValue.ToString() = "0" Then
                    If fetchedValue.ToString.Contains("http") Then
                        callerCell.Hyperlinks.Add(callerCell, fetchedValue, Type.Missing, Type.Missing, "TradierLink")
                        checkError = True
                        Return "TradierLink"
                    Else
                        Return fetchedValue
                    End If
                Else
                    c1 = DirectCast(XLLModule1.XLLContainer.GetCallerAddress(), Excel.Range)
                    If fetchedValue.ToString.Contains("http") Then
                        c1.Hyperlinks.Delete()
                        c1.Hyperlinks.Add(c1, fetchedValue, Type.Missing, Type.Missing, "TradierLink")
                        Return "TradierLink"
                    Else
                        c1.Hyperlinks.Delete()
                        Return fetchedValue
                    End If

                End If
            End If
        Catch ex As Exception
            Return "NA"
        End Try

    End Function
    ''' <summary>
    ''' Returns "" when the inputs pass, otherwise the message to show. TradeType here holds the
    ''' order type, and for "credit" or "debit" in any letter case, Price is checked as well.
    ''' </summary>
    Public Shared Function MultiLegValidation(ByVal TradeType As String, ByVal Quantity As Integer, ByVal OrderSide As String, ByVal Price As Double, ByVal Duration As String) As Object

        If TradeType.ToLower() = "credit" Or TradeType.ToLower() = "debit" Then
            If String.IsNullOrEmpty(TradeType.ToString) OrElse
                String.IsNullOrEmpty(Quantity.ToString) OrElse
                String.IsNullOrEmpty(Price.ToString) OrElse
                String.IsNullOrEmpty(Duration.ToString) OrElse
                String.IsNullOrEmpty(OrderSide.ToString) Then
                Return "Please check your inputs"
            End If
        Else
            If String.IsNullOrEmpty(TradeType.ToString) OrElse
                String.IsNullOrEmpty(Quantity.ToString) OrElse
                String.IsNullOrEmpty(Duration.ToString) OrElse
                String.IsNullOrEmpty(OrderSide.ToString) Then
                Return "Please check your inputs"
            End If
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Builds ThinkOrSwim order text for one equity or option leg and returns it. No request is
    ''' sent, and the text is rebuilt on every calculation.
    ''' </summary>
    Public Shared Function TradeSingleLegThinkOrSwim(ByVal TradeType As String, ByVal Symbol As String, Quantity As Integer, ByVal OrderSide As String, ByVal OrderType As String, Optional Duration As String = "day", Optional ByVal SymbolOption As String = "", Optional ByVal Price As Double = 0, Optional ByVal TriggerPrice As Double = 0) As Object

        Dim parsedOrderSide As OrderSide
        Dim parsedOrderType As OrderType
        Dim parsedQuantity As Integer
        Dim parsedPrice As Double
        Dim parsedTriggerPrice As Double
        Dim wc = New System.Net.WebClient()

        If Not Licensing.IsLicenseValid() Then
            Return msg
        End If

        Dim app As Excel._Application = AddinModule.CurrentInstance.ExcelApp
        Dim callerCell As Excel.Range = app.ActiveCell
        ' Same trade-type mapping and required-field checks as TradeSingleLegTradier. Option
        ' symbols are not length-checked here but go through ValidateOptionSymbolNew further down.
        If TradeType.Trim.ToLower.Contains("option") Then TradeType = "options"
        Dim parsedType As TradierClasses
        [Enum].TryParse(Of TradierClasses)(TradeType.ToString.Trim.ToLower, parsedType)
        If parsedType < 1 Then Return "Tradetype can be either equity or option"

        If TradeType.ToLower = "equity" Then
            If String.IsNullOrEmpty(Symbol) OrElse
            String.IsNullOrEmpty(TradeType.ToString) OrElse
            String.IsNullOrEmpty(Quantity.ToString) OrElse
            String.IsNullOrEmpty(OrderType.ToString) OrElse
            String.IsNullOrEmpty(OrderSide.ToString) Then
                Return "Please check your inputs"
            End If
        ElseIf TradeType.ToLower = "options" Then
            If String.IsNullOrEmpty(Symbol) OrElse
            String.IsNullOrEmpty(TradeType.ToString) OrElse
            String.IsNullOrEmpty(SymbolOption.ToString) OrElse
            String.IsNullOrEmpty(Quantity.ToString) OrElse
            String.IsNullOrEmpty(OrderType.ToString) OrElse
            String.IsNullOrEmpty(Duration.ToString) OrElse
            String.IsNullOrEmpty(OrderSide.ToString) Then
                Return "Please check your inputs"
            End If
        Else
            Return "Tradetype can be either equity or option"
        End If

        ' As in TradeSingleLegTradier, a plain equity ticker clears SymbolOption, so Symbol is
        ' used for the order text.
        Dim i = System.Text.RegularExpressions.Regex.Match(Symbol, "\d").Index
        If TradeType.Contains(TradierClasses.equity.ToString) Then
            If i < 1 AndAlso Symbol.Length <= 5 Then
                Symbol = Symbol
                SymbolOption = ""
            End If
        ElseIf TradeType.Contains("option") Then
            If String.IsNullOrEmpty(SymbolOption) Then
                Return "Symbol option is required.Please check your inputs"
            End If
            If TradeType.ToLower <> "options" Then
                Return "Tradetype is selected other than options"
            End If
        End If


        If Not OrderSide.ToString.TryParseToOrderSide(parsedOrderSide) Then Return "Order side is invalid. Please check your inputs."

        If Not OrderType.ToString.TryParseToOrderType(parsedOrderType) Then Return "Order type is invalid. Please check your inputs."

        If Not Quantity.ToString.TryParseToInteger(parsedQuantity) Then Return "Quantity has an invalid format. Please check your inputs."

        ' Price and TriggerPrice are parsed only for orders other than MARKET; for MARKET,
        ' parsedPrice stays 0.
        If TradeType.ToLower = "equity" And parsedOrderType.ToString = NorriRia.Utilities.Models.Enums.OrderType.MARKET.ToString Then

        ElseIf TradeType.ToLower = "options" And parsedOrderType.ToString = NorriRia.Utilities.Models.Enums.OrderType.MARKET.ToString Then

        Else
            Price.ToString.TryParseToDouble(parsedPrice)
            TriggerPrice.ToString.TryParseToDouble(parsedTriggerPrice)
        End If

        Dim parsed_platform As String
        parsed_platform = TradingPlatform.ThinkOrSwim.ToString()

        ' Maps the upper-case Duration labels from the parameter help onto TradingDuration names.
        ' "DAY" becomes day, "EXT AM" ext_am, "EXT PM" ext_pm, "EXTENDED HOURS" extended_hours and
        ' "GTC+EXTENDED" gtc_extended. "GTC" and lower-case text pass unchanged, since Contains is
        ' case sensitive, and are lower-cased for the parse.
        If String.IsNullOrEmpty(Duration.ToString) Then
            Duration = "day"
        Else
            If Duration.Contains("DAY") Then
                Duration = "day"
            ElseIf Duration.Contains("EXT AM") Then
                Duration = "ext_am"
            ElseIf Duration.Contains("EXT PM") Then
                Duration = "ext_pm"
            ElseIf Duration.Contains("EXTENDED HOURS") Then
                Duration = "extended_hours"
            ElseIf Duration.Contains("GTC+EXTENDED") Then
                Duration = "gtc_extended"
            End If
        End If
        Dim parsedTradingDuration As TradingDuration
        [Enum].TryParse(Of TradingDuration)(Duration.ToString.ToLower, parsedTradingDuration)


        Dim fetchedValue As Object
        Try
            Dim parsedTradierType As String
            If parsedType.ToString = "options" Then
                parsedTradierType = "option"
            Else
                parsedTradierType = parsedType.ToString
            End If
            ' Option path: SymbolOption is converted by ValidateOptionSymbolNew and reordered by
            ' NewSingleOSFormatOptionSymbol into the underscore form SingleLegTradeTos splits. An
            ' "error" or "NA" from those steps has too few parts, so the split there throws and
            ' the catch here returns "NA".
            If String.IsNullOrEmpty(SymbolOption.ToString) Then SymbolOption = Symbol.Trim
            If parsedTradierType.ToLower = "option" Then
                SymbolOption = ValidateOptionSymbolNew(SymbolOption)
                SymbolOption = NewSingleOSFormatOptionSymbol(SymbolOption)
                fetchedValue = SingleLegTradeTos(parsedType.ToString, SymbolOption.Trim, parsedQuantity, parsedOrderSide.ToString.Replace("_", "").ToLower(), parsedOrderType.ToString.Replace("_", "").ToLower(), parsedPrice, TriggerPrice, parsedTradingDuration.ToString.ToLower)

            Else
                ' Equity path: the trimmed Symbol goes straight to SingleLegTradeTos, with the
                ' same side, type, price and duration forms as the option path.
                fetchedValue = SingleLegTradeTos(parsedType.ToString, Symbol.Trim, parsedQuantity, parsedOrderSide.ToString.Replace("_", "").ToLower(), parsedOrderType.ToString.Replace("_", "").ToLower(), parsedPrice, TriggerPrice, parsedTradingDuration.ToString.ToLower)
            End If
            Return fetchedValue
        Catch ex As Exception
            Return "NA"
        End Try

    End Function

    ''' <summary>
    ''' Builds one order line from upper-cased parts joined by single spaces: side, signed quantity,
    ''' symbol, the type-specific price part, duration and an open/close tag. A failed check returns
    ''' its message instead.
    ''' </summary>
    Private Shared Function SingleLegTradeTos(class_tos As String, symbol As String, quantity As Integer, side As String, type As String, Optional price As Double = 0, Optional trigger_price As Double = 0, Optional duration As String = "DAY") As String

        class_tos = class_tos.ToUpper
        side = side.ToUpper
        symbol = symbol.ToUpper
        type = type.ToUpper
        ' Turns TradingDuration names back into the labels checked below. For example,
        ' "gtc_extended" becomes "GTC+EXTENDED", "ext_am" becomes "EXT AM" and "extended_hours"
        ' becomes "EXTENDED HOURS".
        duration = duration.ToUpper.Replace("GTC_", "GTC+").Replace("_", " ")

        Dim space As String = " "

        Dim ordercheck As New List(Of String) From {"MARKET", "LIMIT", "STOP", "STOPLIMIT"}

        ' Only MARKET, LIMIT, STOP and STOPLIMIT pass. The caller removed underscores from the
        ' type name before upper-casing, so the name arrives run together.
        If ordercheck.Contains(type) = False Then
            Return "Please enter a valid trade type"
        End If

        Dim symbol_details As String
        ' For options, the six underscore parts are rejoined with spaces, with "100" inserted
        ' after the first. For example, "ABC_Y_X_Z_W_V" gives "ABC 100 Y X Z W V".
        If class_tos = "OPTIONS" Then
            Dim symbol_components As String() = symbol.Split("_"c)
            symbol_details = String.Join(space, {symbol_components(0), "100", symbol_components(1), symbol_components(2), symbol_components(3), symbol_components(4), symbol_components(5)})
        Else
            symbol_details = symbol
        End If


        Dim side_options As List(Of String)
        If class_tos = "OPTIONS" Then
            side_options = New List(Of String) From {"BUYTOCLOSE", "SELLTOCLOSE", "BUYTOOPEN", "SELLTOOPEN"}
        ElseIf class_tos = "EQUITY" Then
            side_options = New List(Of String) From {"BUY", "SELL", "SELLSHORT", "BUYTOCOVER"}
        End If

        Dim duration_options As List(Of String)
        ' LIMIT orders accept all six duration labels; every other type accepts only DAY, GTC and
        ' GTC+EXTENDED.
        If type = "LIMIT" Then
            duration_options = New List(Of String) From {"DAY", "GTC", "EXT AM", "EXT PM", "EXTENDED HOURS", "GTC+EXTENDED"}
        Else
            duration_options = New List(Of String) From {"DAY", "GTC", "GTC+EXTENDED"}

        End If

        If duration_options.Contains(duration) = False Then
            Return "Please enter a valid trade duration"
        End If

        ' DAY is written as an empty field, so String.Join leaves two spaces in its place. A
        ' market buy of 10 MSFT for the day gives "BUY +10 MSFT MKT  [TO OPEN]".
        Dim duration_tos As String
        If duration = "DAY" Then
            duration_tos = ""
        Else
            duration_tos = duration
        End If


        Dim openclose As String
        ' BUYTOOPEN, SELLTOOPEN, BUY and SELLSHORT get "[TO OPEN]"; every other side, such as
        ' BUYTOCOVER or SELLTOCLOSE, gets "[TO CLOSE]". The tag must be chosen before side is
        ' reduced to BUY or SELL below, which loses this distinction.
        If {"BUYTOOPEN", "SELLTOOPEN", "BUY", "SELLSHORT"}.Contains(side) Then
            openclose = "[TO OPEN]"
        Else
            openclose = "[TO CLOSE]"
        End If
        Dim sideModified As String
        ' A side containing BUY becomes BUY with "+", and one containing SELL becomes SELL with
        ' "-", so SELLSHORT gives "SELL -". A side with neither is rejected.
        If side.Contains("BUY") Then
            sideModified = "+"
            side = "BUY"
        ElseIf side.Contains("SELL") Then
            sideModified = "-"
            side = "SELL"
        Else
            Return "Side is invalid"
        End If

        Dim final_url As String
        ' MARKET adds "MKT", LIMIT adds "@price LMT", STOP adds "STP price" and STOPLIMIT adds
        ' "@trigger STPLMT price". For example, a LIMIT sell of 5 MSFT at 244 GTC to close gives
        ' "SELL -5 MSFT @244 LMT GTC [TO CLOSE]".
        If type = "MARKET" Then
            final_url = String.Join(space, {side, sideModified + quantity.ToString(), symbol_details, "MKT", duration_tos, openclose})
        ElseIf type = "LIMIT" Then
            final_url = String.Join(space, {side, sideModified + quantity.ToString(), symbol_details, "@" + price.ToString(), "LMT", duration_tos, openclose})
        ElseIf type = "STOP" Then
            final_url = String.Join(space, {side, sideModified + quantity.ToString(), symbol_details, "STP", price.ToString(), duration_tos, openclose})
        Else
            ' STOPLIMIT needs both prices non-zero. A BUY needs price at least the trigger and a
            ' SELL at most the trigger, so a BUY with price 10 and trigger 12 is rejected.
            If price = 0 Or trigger_price = 0 Then Return "Please enter both - price and trigger price"
            ' Check if proper price and trigger price are given
            If side.Contains("BUY") Then
                If price < trigger_price Then Return "For a buy order, price must be greater than or equal to trigger price"
            ElseIf side.Contains("SELL") Then
                If price > trigger_price Then Return "For a sell order, price must be less than or equal to trigger price"
            End If
            final_url = String.Join(space, {side, sideModified + quantity.ToString(), symbol_details, "@" + trigger_price.ToString(), "STPLMT", price.ToString(), duration_tos, openclose})
        End If
        Return final_url
    End Function

    ''' <summary>
    ''' Builds ThinkOrSwim text for one custom order of two to four option legs and returns it
    ''' without sending a request. Each leg is converted by ValidateOptionSymbolNew and put into the
    ''' eight-field form by NewFormatOptionSymbol before MultiLegTradeTos combines the legs.
    ''' </summary>
    Public Shared Function TradeMultiLegThinkOrSwim(ByVal OrderType As String, Price As Double, ByVal SymbolOption1 As String, Quantity1 As Integer, ByVal OrderSide1 As String, Optional ByVal SymbolOption2 As String = "", Optional ByVal Quantity2 As Integer = 0, Optional ByVal OrderSide2 As String = "", Optional ByVal SymbolOption3 As String = "", Optional ByVal Quantity3 As Integer = 0, Optional ByVal OrderSide3 As String = "", Optional ByVal SymbolOption4 As String = "", Optional ByVal Quantity4 As Integer = 0, Optional ByVal OrderSide4 As String = "") As String

        Dim parsedOrderSide1 As OrderSide
        Dim parsedOrderSide2 As OrderSide
        Dim parsedOrderSide3 As OrderSide
        Dim parsedOrderSide4 As OrderSide
        Dim parsedOrderType As OrderType
        Dim parsedQuantity1 As Integer
        Dim parsedQuantity2 As Integer
        Dim parsedQuantity3 As Integer
        Dim parsedQuantity4 As Integer
        Dim wc = New System.Net.WebClient()

        If Not Licensing.IsLicenseValid() Then
            Return msg
        End If

        Dim app As Excel._Application = AddinModule.CurrentInstance.ExcelApp
        Dim callerCell As Excel.Range = app.ActiveCell
        Dim cc1 As Excel.Range
        cc1 = DirectCast(XLLModule1.XLLContainer.GetCallerAddress(), Excel.Range)
        Dim DefaultDuration As String = "day"
        MultiLegValidation(OrderType, Quantity1, OrderSide1, Price, DefaultDuration)
        ' Leg 1 is always converted and formatted with its quantity and side. Legs 2 to 4 are
        ' processed only when quantity is above zero and side and symbol are given, and AndAlso
        ' skips the remaining tests once one fails.
        SymbolOption1 = ValidateOptionSymbolNew(SymbolOption1)
        SymbolOption1 = NewFormatOptionSymbol(SymbolOption1, Quantity1, OrderSide1)
        If SymbolOption1 = "error" Or SymbolOption1 = "" Then
            Return "Symbol option is required. Please check your inputs"
        Else

            '## second value validation
            If Quantity2 > 0 AndAlso OrderSide2 <> "" AndAlso SymbolOption2 <> "" Then
                SymbolOption2 = ValidateOptionSymbolNew(SymbolOption2)
                If SymbolOption2 = "error" Or SymbolOption2 = "" Then
                    Return "Symbol option is required. Please check your inputs"
                Else
                    MultiLegValidation(OrderType, Quantity2, OrderSide2, Price, DefaultDuration)
                    SymbolOption2 = NewFormatOptionSymbol(SymbolOption2, Quantity2, OrderSide2)
                End If
            End If
            '## third value validation
            If Quantity3 > 0 AndAlso OrderSide3 <> "" AndAlso SymbolOption3 <> "" Then
                SymbolOption3 = ValidateOptionSymbolNew(SymbolOption3)
                If SymbolOption3 = "error" Or SymbolOption3 = "" Then
                    Return "Symbol option is required. Please check your inputs"
                Else
                    MultiLegValidation(OrderType, Quantity3, OrderSide3, Price, DefaultDuration)
                    SymbolOption3 = NewFormatOptionSymbol(SymbolOption3, Quantity3, OrderSide3)
                End If
            End If
            '## fourth value validation
            If Quantity4 > 0 AndAlso OrderSide4 <> "" AndAlso SymbolOption4 <> "" Then
                SymbolOption4 = ValidateOptionSymbolNew(SymbolOption4)
                If SymbolOption4 = "error" Or SymbolOption4 = "" Then
                    Return "Symbol option is required. Please check your inputs"
                Else
                    MultiLegValidation(OrderType, Quantity4, OrderSide4, Price, DefaultDuration)
                    SymbolOption4 = NewFormatOptionSymbol(SymbolOption4, Quantity4, OrderSide4)
                End If
            End If

        End If

        If Not OrderSide1.ToString.TryParseToOrderSide(parsedOrderSide1) Then Return "Order side is invalid. Please check your inputs."
        If OrderSide2 <> "" Then
            If Not OrderSide2.ToString.TryParseToOrderSide(parsedOrderSide2) Then Return "Order side 2 is invalid. Please check your inputs."
        End If
        If OrderSide3 <> "" Then
            If Not OrderSide3.ToString.TryParseToOrderSide(parsedOrderSide3) Then Return "Order side 3 is invalid. Please check your inputs."
        End If
        If OrderSide4 <> "" Then
            If Not OrderSide4.ToString.TryParseToOrderSide(parsedOrderSide4) Then Return "Order side 4 is invalid. Please check your inputs."
        End If

        If Not OrderType.ToString.TryParseToOrderType(parsedOrderType) Then Return "Order type is invalid. Please check your inputs."

        ' CREDIT and DEBIT orders need a positive Price, as in TradeMultiLegTradier.
        If (parsedOrderType = NorriRia.Utilities.Models.Enums.OrderType.CREDIT Or parsedOrderType = NorriRia.Utilities.Models.Enums.OrderType.DEBIT) And Price <= 0 Then Return "Please enter limit price when the type is credit or debit."
        If Not Quantity1.ToString.TryParseToInteger(parsedQuantity1) Then Return "Quantity has an invalid format. Please check your inputs."
        If Quantity2.ToString <> "" Then
            If Not Quantity2.ToString.TryParseToInteger(parsedQuantity2) Then Return "Quantity number 2 has an invalid format. Please check your inputs."
        End If
        If Quantity3.ToString <> "" Then
            If Not Quantity3.ToString.TryParseToInteger(parsedQuantity3) Then Return "Quantity number 3 has an invalid format. Please check your inputs."
        End If
        If Quantity4.ToString <> "" Then
            If Not Quantity4.ToString.TryParseToInteger(parsedQuantity4) Then Return "Quantity number 4 has an invalid format. Please check your inputs."
        End If

        Dim parsedPrice As Double = 0
        If Not Price.ToString.TryParseToDouble(parsedPrice) Then Return "Price has an invalid format. Please check your inputs."



        Try
            ' Unused legs are passed as "default", which MultiLegTradeTos skips. The order type
            ' name and parsed price go along with the legs.
            Dim tosurl As String = MultiLegTradeTos(parsedOrderType.ToString, SymbolOption1.Trim, If(SymbolOption2 <> "", SymbolOption2.Trim, "default"), If(SymbolOption3 <> "", SymbolOption3.Trim, "default"), If(SymbolOption4 <> "", SymbolOption4.Trim, "default"), parsedPrice)

            Return tosurl

        Catch ex As Exception
            Return "NA"
        End Try

    End Function

    Private Shared Function MultiLegTradeTos(tos_type As String, symbolInfo1 As String, symbolInfo2 As String, symbolInfo3 As String, symbolInfo4 As String, Optional ByVal price As Double = 0) As String

        tos_type = tos_type.ToUpper
        Dim tosTypeCheck As New List(Of String) From {"MARKET", "LIMIT"}
        If tosTypeCheck.Contains(tos_type) = False Then
            Return "Please enter a valid trade type"
        End If

        Dim symbol_info As New List(Of String) From {symbolInfo1, symbolInfo2, symbolInfo3, symbolInfo4}
        Dim base_symbol As New List(Of String)
        Dim symbol As New List(Of String)
        Dim qty As New List(Of String)
        Dim side As New List(Of String)
        Dim qty_sign As New List(Of String)
        Dim effect As New List(Of String)
        Dim space As String = " "

        ' Each leg is upper-cased and split on "_". Field 7 decides the sign applied to field 6:
        ' +1 when it contains BUY, -1 otherwise.
        For Each x As String In symbol_info
            If x.ToUpper <> ("DEFAULT") Then
                Dim splits As String() = x.ToUpper.Split("_"c)
                symbol.Add(splits(1) & space & splits(2) & space & splits(3))
                base_symbol.Add(splits(0))
                qty.Add(splits(4))
                effect.Add(splits(5))
                side.Add(splits(7))
                Dim sign As Integer
                sign = If(splits(7).Contains("BUY"), +1, -1)
                qty_sign.Add((sign * Convert.ToInt32(splits(6))).ToString)

            End If
        Next

        ' At least two legs other than "default" are required.
        If base_symbol.Count < 2 Then
            Return "Please enter at least 2 legs when using this function"
        End If

        Dim sides As New List(Of String) From {"BUY", "SELL"}

        ' Every side must be exactly BUY or SELL, so run-together sides such as BUYTOOPEN are
        ' rejected here.
        For Each y As String In side
            If y = "DEFAULT" Then Continue For
            If sides.Contains(y) = False Then
                Return "Please enter a valid trade side"
            End If
        Next

        Dim num_legs As Integer = base_symbol.Count

        ' All legs must share field 0, which becomes the single underlying in the line.
        Dim base_symb As String = base_symbol.Item(0)
        For Each z As String In base_symbol
            If base_symb <> z Then
                Return "All legs should have the same underlying"
            End If
        Next
        Dim underlying = base_symbol(0)

        ' Example: legs "abc_X1_Y1_Z1_Q1_E1_2_buy" and "abc_X2_Y2_Z2_Q2_E2_1_sell" give "BUY +1
        ' 2/-1 CUSTOM ABC 100 X1 Y1 Z1/X2 Y2 Z2 Q1/Q2 E1/E2 MKT" for a market order.
        Dim symbol_string = String.Join("/", symbol)
        Dim qty_string = String.Join("/", qty)
        Dim effect_string = String.Join("/", effect)
        Dim sign_string = String.Join("/", qty_sign)

        Dim mltval As String
        If tos_type = "MARKET" Then
            mltval = "BUY +1 " + sign_string + space + "CUSTOM" + space + underlying + space + "100" + space + symbol_string + space + qty_string + space + effect_string + space + "MKT"
        ElseIf tos_type = "LIMIT" Then
            mltval = "BUY +1 " + sign_string + space + "CUSTOM" + space + underlying + space + "100" + space + symbol_string + space + qty_string + space + effect_string + space + "@" + price.ToString + space + "LMT"
        Else
            Return "Invalid type"
        End If
        Return mltval
    End Function

    ''' <summary>
    ''' Builds a trade-link URL from its parts, returning a message for the first part that fails.
    ''' Class and symbol are lower-cased first, and the class must be equity or option.
    ''' </summary>
    Private Shared Function SingleLegTradeTradierLOgic(class_tradier As String, symbol As String, quantity As Integer, side As String, type As String, Optional price As String = "", Optional trigger_price As String = "", Optional duration As String = "") As String

        'https://dash.tradier.com/tradelink?class=equity&symbol=AAPL&quantity=100&side=buy&type=limit&price=96.22&duration=day
        Dim baseUrl As String = "https://dash.tradier.com/tradelink?class="

        symbol = symbol.ToLower
        class_tradier = class_tradier.ToLower

        Dim classtradierdefault As String() = {"equity", "option"}
        If classtradierdefault.Contains(class_tradier) = False Then
            Return "Class can either be equity or option"
        End If

        ' The allowed sides depend on the class. The run-together names are then rewritten with
        ' underscores, so "selltoopen" becomes "sell_to_open", while "buy" and "sell" stay as they
        ' are.
        Dim side_options As List(Of String)
        If class_tradier = "option" Then
            side_options = New List(Of String) From {"buytoclose", "selltoclose", "buytoopen", "selltoopen"}
        Else
            side_options = New List(Of String) From {"buy", "sell", "sellshort", "buytocover"}
        End If

        If side_options.Contains(side.ToLower) = False Then
            Return "Please enter a valid trade side"
        End If

        Select Case side.ToLower()
            Case "buytoclose"
                side = "buy_to_close"
            Case "selltoclose"
                side = "sell_to_close"
            Case "buytoopen"
                side = "buy_to_open"
            Case "selltoopen"
                side = "sell_to_open"
            Case "sellshort"
                side = "sell_short"
            Case "buytocover"
                side = "buy_to_cover"
        End Select

        ' The type is lower-cased and checked, then "stoplimit" becomes "stop_limit". An empty
        ' duration becomes "day" before it is checked against day, pre, post and gtc.
        type = type.ToLower
        Dim typeOptions As String() = {"market", "limit", "stop", "stoplimit"}
        If typeOptions.Contains(type) = False Then
            Return "Please enter a valid trade type"
        End If

        If type = "stoplimit" Then type = "stop_limit"

        duration = duration.ToLower
        If String.IsNullOrEmpty(duration) Then duration = "day"
        Dim durationOptions As String() = {"day", "pre", "post", "gtc"}
        If durationOptions.Contains(duration) = False Then
            Return "Please enter a valid trade duration"
        End If

        Dim url As String
        ' Option links put the same lower-cased symbol in both the symbol and option_symbol
        ' fields.
        If class_tradier = "option" Then
            url = String.Format("{0}{1}&symbol={2}&option_symbol={3}&quantity={4}&side={5}&type={6}&duration={7}", baseUrl, class_tradier, symbol, symbol, quantity, side, type, duration)
        Else
            url = String.Format("{0}{1}&symbol={2}&quantity={3}&side={4}&type={5}&duration={6}", baseUrl, class_tradier, symbol, quantity, side, type, duration)
        End If

        Dim price_num As Double = 0
        Dim trigger_price_num As Double = 0

        ' An empty price or trigger counts as 0, which the type checks below treat as missing.
        If Not String.IsNullOrEmpty(price) Then price_num = Convert.ToDouble(price)
        If Not String.IsNullOrEmpty(trigger_price) Then trigger_price_num = Convert.ToDouble(trigger_price)

        ' Market orders add nothing. Limit needs a non-zero price and adds it, stop needs a
        ' non-zero trigger and adds it as stop, and stop_limit needs both and adds both. For a
        ' stop_limit buy, price 10 with trigger 12 is rejected, while price 12 with trigger 10
        ' appends "&price=12&stop=10".
        Select Case type
            Case "limit"
                If price_num = 0 Then
                    Return "Please enter limit price"
                Else
                    url = String.Format("{0}&price={1}", url, price_num)
                End If
            Case "stop_limit"
                If price_num = 0 OrElse trigger_price_num = 0 Then
                    Return "Please enter both - price and trigger price"
                Else
                    If side.Contains("buy") Then
                        If price_num < trigger_price_num Then
                            Return "For a buy order price must be greater than or equal to trigger_price"
                        End If
                    ElseIf side.Contains("sell") Then
                        If price_num > trigger_price_num Then
                            Return "For a sell order price must be less than or equal to trigger price"
                        End If
                    End If
                End If
                url = String.Format("{0}&price={1}&stop={2}", url, price_num, trigger_price_num)
            Case "stop"
                If trigger_price_num = 0 Then
                    Return "Please enter trigger price"
                Else
                    url = String.Format("{0}&stop={1}", url, trigger_price_num)
                End If
            Case Else
        End Select

        Return url
    End Function

  End Class


End Class
