Imports NorriRia.Common
Imports NorriRia.XLS
Imports Microsoft.Office.Interop
Imports NorriRia.My.Resources
Imports NorriRia.Types
Imports NorriRia.Formulas
Imports logicnp.cryptolicensing
Imports NorriRia.Utilities
Imports NorriRia.Service
Imports System.Web


Partial Class XLLEconomicDataAdditionalModule
    Inherits AddinExpress.MSO.ADXXLLAdditionalModule


    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.AdxExcelFunctionCategory_EconomicData = New AddinExpress.MSO.ADXExcelFunctionCategory(Me.components)
        Me.AdxExcelFunctionDescriptor1 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor2 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor3 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor4 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor5 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor6 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor7 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor8 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor9 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor10 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor11 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor12 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor13 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor14 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor15 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor16 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor17 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor18 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor19 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor20 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor21 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor22 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor23 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor24 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor25 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor26 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor27 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor28 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor29 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor30 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor31 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor32 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor33 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor34 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor35 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor36 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor37 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor38 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor39 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor40 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor41 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor42 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor43 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor44 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor45 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor46 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor47 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor48 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor49 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor50 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor51 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor52 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor53 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor54 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor55 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor56 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor57 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor58 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor59 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor60 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor61 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor62 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor63 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor64 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor65 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor66 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor67 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor68 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor69 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor70 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor71 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor72 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor73 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor74 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor75 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor76 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor77 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor78 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor79 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor80 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor81 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor82 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor83 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor84 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor85 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor86 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor87 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor88 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor89 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor90 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor91 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor92 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor93 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor94 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor95 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor96 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor97 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor98 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor99 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'AdxExcelFunctionCategory_EconomicData
        '
        Me.AdxExcelFunctionCategory_EconomicData.CategoryName = "NorriRia - Economic Data"
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor2)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor3)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor4)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor5)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor6)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor7)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor8)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor9)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor10)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor11)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor12)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor13)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor14)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor15)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor16)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor17)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor18)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor19)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor20)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor21)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor22)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor23)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor24)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor25)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor26)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor27)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor28)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor29)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor30)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor31)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor32)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor33)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor34)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor35)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor36)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor37)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor38)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor39)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor40)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor41)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor42)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor43)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor44)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor45)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor46)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor47)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor48)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor49)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor50)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor51)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor52)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor53)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor54)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor55)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor56)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor57)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor58)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor59)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor60)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor61)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor62)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor63)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor64)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor65)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor66)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor67)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor68)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor69)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor70)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor71)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor72)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor73)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor74)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor75)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor76)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor77)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor78)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor79)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor80)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor81)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor82)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor83)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor84)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor85)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor86)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor87)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor88)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor89)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor90)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor91)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor92)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor93)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor94)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor95)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor96)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor97)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor98)
        Me.AdxExcelFunctionCategory_EconomicData.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor99)
        '
        'AdxExcelFunctionDescriptor1
        '
        Me.AdxExcelFunctionDescriptor1.FunctionName = "HourlyEarnings"
        '
        'AdxExcelFunctionDescriptor2
        '
        Me.AdxExcelFunctionDescriptor2.FunctionName = "HoursOfProduction"
        '
        'AdxExcelFunctionDescriptor3
        '
        Me.AdxExcelFunctionDescriptor3.FunctionName = "AverageWeeksUnemployed"
        '
        'AdxExcelFunctionDescriptor4
        '
        Me.AdxExcelFunctionDescriptor4.FunctionName = "BankReserves"
        '
        'AdxExcelFunctionDescriptor5
        '
        Me.AdxExcelFunctionDescriptor5.FunctionName = "BuildingPermits"
        '
        'AdxExcelFunctionDescriptor6
        '
        Me.AdxExcelFunctionDescriptor6.FunctionName = "CanadiandollarToUSdollar"
        '
        'AdxExcelFunctionDescriptor7
        '
        Me.AdxExcelFunctionDescriptor7.FunctionName = "CapacityUtilisation"
        '
        'AdxExcelFunctionDescriptor8
        '
        Me.AdxExcelFunctionDescriptor8.FunctionName = "VIX"
        '
        'AdxExcelFunctionDescriptor9
        '
        Me.AdxExcelFunctionDescriptor9.FunctionName = "ChainPriceIndex"
        '
        'AdxExcelFunctionDescriptor10
        '
        Me.AdxExcelFunctionDescriptor10.FunctionName = "ChainPriceIndexWithoutFoodEnergy"
        '
        'AdxExcelFunctionDescriptor11
        '
        Me.AdxExcelFunctionDescriptor11.FunctionName = "YuanToUSdollar"
        '
        'AdxExcelFunctionDescriptor12
        '
        Me.AdxExcelFunctionDescriptor12.FunctionName = "Loans"
        '
        'AdxExcelFunctionDescriptor13
        '
        Me.AdxExcelFunctionDescriptor13.FunctionName = "TreasuryInflationProtectedSecurities5y"
        '
        'AdxExcelFunctionDescriptor14
        '
        Me.AdxExcelFunctionDescriptor14.FunctionName = "TreasuryInflationProtectedSecurities10y"
        '
        'AdxExcelFunctionDescriptor15
        '
        Me.AdxExcelFunctionDescriptor15.FunctionName = "ConsumerCreditOutstanding"
        '
        'AdxExcelFunctionDescriptor16
        '
        Me.AdxExcelFunctionDescriptor16.FunctionName = "ConsumerPriceindex"
        '
        'AdxExcelFunctionDescriptor17
        '
        Me.AdxExcelFunctionDescriptor17.FunctionName = "ConsumerPriceindexEnergy"
        '
        'AdxExcelFunctionDescriptor18
        '
        Me.AdxExcelFunctionDescriptor18.FunctionName = "ConsumerPriceindexWithoutFoodEnergy"
        '
        'AdxExcelFunctionDescriptor19
        '
        Me.AdxExcelFunctionDescriptor19.FunctionName = "ConsumerPriceindexFood"
        '
        'AdxExcelFunctionDescriptor20
        '
        Me.AdxExcelFunctionDescriptor20.FunctionName = "CorporateBondIndexAA"
        '
        'AdxExcelFunctionDescriptor21
        '
        Me.AdxExcelFunctionDescriptor21.FunctionName = "CorporateBondIndexBBB"
        '
        'AdxExcelFunctionDescriptor22
        '
        Me.AdxExcelFunctionDescriptor22.FunctionName = "BondYieldAAA"
        '
        'AdxExcelFunctionDescriptor23
        '
        Me.AdxExcelFunctionDescriptor23.FunctionName = "BondYieldBAA"
        '
        'AdxExcelFunctionDescriptor24
        '
        Me.AdxExcelFunctionDescriptor24.FunctionName = "CorporateProfits"
        '
        'AdxExcelFunctionDescriptor25
        '
        Me.AdxExcelFunctionDescriptor25.FunctionName = "CrudeOilPrice"
        '
        'AdxExcelFunctionDescriptor26
        '
        Me.AdxExcelFunctionDescriptor26.FunctionName = "CurrencyInCirculation"
        '
        'AdxExcelFunctionDescriptor27
        '
        Me.AdxExcelFunctionDescriptor27.FunctionName = "DJIA"
        '
        'AdxExcelFunctionDescriptor28
        '
        Me.AdxExcelFunctionDescriptor28.FunctionName = "EmployeesGoodsProducing"
        '
        'AdxExcelFunctionDescriptor29
        '
        Me.AdxExcelFunctionDescriptor29.FunctionName = "EmployeesGovernment"
        '
        'AdxExcelFunctionDescriptor30
        '
        Me.AdxExcelFunctionDescriptor30.FunctionName = "EmployeesNonfarm"
        '
        'AdxExcelFunctionDescriptor31
        '
        Me.AdxExcelFunctionDescriptor31.FunctionName = "EmployeesPrivate"
        '
        'AdxExcelFunctionDescriptor32
        '
        Me.AdxExcelFunctionDescriptor32.FunctionName = "EmployeesServiceProviding"
        '
        'AdxExcelFunctionDescriptor33
        '
        Me.AdxExcelFunctionDescriptor33.FunctionName = "FederalDebt"
        '
        'AdxExcelFunctionDescriptor34
        '
        Me.AdxExcelFunctionDescriptor34.FunctionName = "FederalFundsRate"
        '
        'AdxExcelFunctionDescriptor35
        '
        Me.AdxExcelFunctionDescriptor35.FunctionName = "FederalOutlays"
        '
        'AdxExcelFunctionDescriptor36
        '
        Me.AdxExcelFunctionDescriptor36.FunctionName = "FederalReceipts"
        '
        'AdxExcelFunctionDescriptor37
        '
        Me.AdxExcelFunctionDescriptor37.FunctionName = "FederalSurplusOrDeficit"
        '
        'AdxExcelFunctionDescriptor38
        '
        Me.AdxExcelFunctionDescriptor38.FunctionName = "GasolinePrice"
        '
        'AdxExcelFunctionDescriptor39
        '
        Me.AdxExcelFunctionDescriptor39.FunctionName = "GDPPriceDeflator"
        '
        'AdxExcelFunctionDescriptor40
        '
        Me.AdxExcelFunctionDescriptor40.FunctionName = "Hires"
        '
        'AdxExcelFunctionDescriptor41
        '
        Me.AdxExcelFunctionDescriptor41.FunctionName = "HousePriceIndex"
        '
        'AdxExcelFunctionDescriptor42
        '
        Me.AdxExcelFunctionDescriptor42.FunctionName = "HousePriceIndex20city"
        '
        'AdxExcelFunctionDescriptor43
        '
        Me.AdxExcelFunctionDescriptor43.FunctionName = "IndustrialProduction"
        '
        'AdxExcelFunctionDescriptor44
        '
        Me.AdxExcelFunctionDescriptor44.FunctionName = "InitialCliams"
        '
        'AdxExcelFunctionDescriptor45
        '
        Me.AdxExcelFunctionDescriptor45.FunctionName = "Inventories"
        '
        'AdxExcelFunctionDescriptor46
        '
        Me.AdxExcelFunctionDescriptor46.FunctionName = "YenToUSdollar"
        '
        'AdxExcelFunctionDescriptor47
        '
        Me.AdxExcelFunctionDescriptor47.FunctionName = "JobOpenings"
        '
        'AdxExcelFunctionDescriptor48
        '
        Me.AdxExcelFunctionDescriptor48.FunctionName = "LaborForce"
        '
        'AdxExcelFunctionDescriptor49
        '
        Me.AdxExcelFunctionDescriptor49.FunctionName = "LaborForceParticipationRate"
        '
        'AdxExcelFunctionDescriptor50
        '
        Me.AdxExcelFunctionDescriptor50.FunctionName = "LayoffsDischarges"
        '
        'AdxExcelFunctionDescriptor51
        '
        Me.AdxExcelFunctionDescriptor51.FunctionName = "ManufactureOrdersDurables"
        '
        'AdxExcelFunctionDescriptor52
        '
        Me.AdxExcelFunctionDescriptor52.FunctionName = "ManufactureOrdersNondefenseCapitalGoods"
        '
        'AdxExcelFunctionDescriptor53
        '
        Me.AdxExcelFunctionDescriptor53.FunctionName = "MonetaryBase"
        '
        'AdxExcelFunctionDescriptor54
        '
        Me.AdxExcelFunctionDescriptor54.FunctionName = "MoneySupplyM1"
        '
        'AdxExcelFunctionDescriptor55
        '
        Me.AdxExcelFunctionDescriptor55.FunctionName = "MoneySupplyM2"
        '
        'AdxExcelFunctionDescriptor56
        '
        Me.AdxExcelFunctionDescriptor56.FunctionName = "MortgageRate15y"
        '
        'AdxExcelFunctionDescriptor57
        '
        Me.AdxExcelFunctionDescriptor57.FunctionName = "MortgageRate30y"
        '
        'AdxExcelFunctionDescriptor58
        '
        Me.AdxExcelFunctionDescriptor58.FunctionName = "NaturalGasPrice"
        '
        'AdxExcelFunctionDescriptor59
        '
        Me.AdxExcelFunctionDescriptor59.FunctionName = "HousingStarts"
        '
        'AdxExcelFunctionDescriptor60
        '
        Me.AdxExcelFunctionDescriptor60.FunctionName = "PersonalSavingsRate"
        '
        'AdxExcelFunctionDescriptor61
        '
        Me.AdxExcelFunctionDescriptor61.FunctionName = "Population"
        '
        'AdxExcelFunctionDescriptor62
        '
        Me.AdxExcelFunctionDescriptor62.FunctionName = "ProducerPriceIndexCrudeGoods"
        '
        'AdxExcelFunctionDescriptor63
        '
        Me.AdxExcelFunctionDescriptor63.FunctionName = "ProducerPriceIndexFinalDemand"
        '
        'AdxExcelFunctionDescriptor64
        '
        Me.AdxExcelFunctionDescriptor64.FunctionName = "ProducerPriceIndexFinalDemandWithoutFoodEnergy"
        '
        'AdxExcelFunctionDescriptor65
        '
        Me.AdxExcelFunctionDescriptor65.FunctionName = "ProducerPriceIndexFinishedGoods"
        '
        'AdxExcelFunctionDescriptor66
        '
        Me.AdxExcelFunctionDescriptor66.FunctionName = "ProducerPriceIndexFinishedGoodsWithoutFoodEnergy"
        '
        'AdxExcelFunctionDescriptor67
        '
        Me.AdxExcelFunctionDescriptor67.FunctionName = "ProducerPriceIndexMaterial"
        '
        'AdxExcelFunctionDescriptor68
        '
        Me.AdxExcelFunctionDescriptor68.FunctionName = "Quits"
        '
        'AdxExcelFunctionDescriptor69
        '
        Me.AdxExcelFunctionDescriptor69.FunctionName = "RealExports"
        '
        'AdxExcelFunctionDescriptor70
        '
        Me.AdxExcelFunctionDescriptor70.FunctionName = "RealGovtExpenditure"
        '
        'AdxExcelFunctionDescriptor71
        '
        Me.AdxExcelFunctionDescriptor71.FunctionName = "RealGDP"
        '
        'AdxExcelFunctionDescriptor72
        '
        Me.AdxExcelFunctionDescriptor72.FunctionName = "RealPrivateInvestment"
        '
        'AdxExcelFunctionDescriptor73
        '
        Me.AdxExcelFunctionDescriptor73.FunctionName = "RealImports"
        '
        'AdxExcelFunctionDescriptor74
        '
        Me.AdxExcelFunctionDescriptor74.FunctionName = "RealNetExports"
        '
        'AdxExcelFunctionDescriptor75
        '
        Me.AdxExcelFunctionDescriptor75.FunctionName = "RealOutput"
        '
        'AdxExcelFunctionDescriptor76
        '
        Me.AdxExcelFunctionDescriptor76.FunctionName = "RealPersonalConsumptionExpenditure"
        '
        'AdxExcelFunctionDescriptor77
        '
        Me.AdxExcelFunctionDescriptor77.FunctionName = "RealPersonalConsumptionExpMonthly"
        '
        'AdxExcelFunctionDescriptor78
        '
        Me.AdxExcelFunctionDescriptor78.FunctionName = "RealPersonalConsumptionExpDurableGoods"
        '
        'AdxExcelFunctionDescriptor79
        '
        Me.AdxExcelFunctionDescriptor79.FunctionName = "RealPersonalConsumptionExpNondurableGoods"
        '
        'AdxExcelFunctionDescriptor80
        '
        Me.AdxExcelFunctionDescriptor80.FunctionName = "RealPersonalConsumptionExpServices"
        '
        'AdxExcelFunctionDescriptor81
        '
        Me.AdxExcelFunctionDescriptor81.FunctionName = "RealPersonalIncome"
        '
        'AdxExcelFunctionDescriptor82
        '
        Me.AdxExcelFunctionDescriptor82.FunctionName = "RealPotentialGDP"
        '
        'AdxExcelFunctionDescriptor83
        '
        Me.AdxExcelFunctionDescriptor83.FunctionName = "RealPrivateInvestmentNonresidential"
        '
        'AdxExcelFunctionDescriptor84
        '
        Me.AdxExcelFunctionDescriptor84.FunctionName = "RealPrivateInvestmentResidential"
        '
        'AdxExcelFunctionDescriptor85
        '
        Me.AdxExcelFunctionDescriptor85.FunctionName = "ResidentialConstruction"
        '
        'AdxExcelFunctionDescriptor86
        '
        Me.AdxExcelFunctionDescriptor86.FunctionName = "StandardAndPoors500"
        '
        'AdxExcelFunctionDescriptor87
        '
        Me.AdxExcelFunctionDescriptor87.FunctionName = "SalesRetailFood"
        '
        'AdxExcelFunctionDescriptor88
        '
        Me.AdxExcelFunctionDescriptor88.FunctionName = "FinancialStressIndex"
        '
        'AdxExcelFunctionDescriptor89
        '
        Me.AdxExcelFunctionDescriptor89.FunctionName = "Separations"
        '
        'AdxExcelFunctionDescriptor90
        '
        Me.AdxExcelFunctionDescriptor90.FunctionName = "TreasuryRate1y"
        '
        'AdxExcelFunctionDescriptor91
        '
        Me.AdxExcelFunctionDescriptor91.FunctionName = "TreasuryRate10y"
        '
        'AdxExcelFunctionDescriptor92
        '
        Me.AdxExcelFunctionDescriptor92.FunctionName = "TreasuryRate3m"
        '
        'AdxExcelFunctionDescriptor93
        '
        Me.AdxExcelFunctionDescriptor93.FunctionName = "TreasuryRate5y"
        '
        'AdxExcelFunctionDescriptor94
        '
        Me.AdxExcelFunctionDescriptor94.FunctionName = "USdollarToEuro"
        '
        'AdxExcelFunctionDescriptor95
        '
        Me.AdxExcelFunctionDescriptor95.FunctionName = "USdollarToPound"
        '
        'AdxExcelFunctionDescriptor96
        '
        Me.AdxExcelFunctionDescriptor96.FunctionName = "USDollarWeightedAverage"
        '
        'AdxExcelFunctionDescriptor97
        '
        Me.AdxExcelFunctionDescriptor97.FunctionName = "UnemploymentRate"
        '
        'AdxExcelFunctionDescriptor98
        '
        Me.AdxExcelFunctionDescriptor98.FunctionName = "VehicleSalesLightWeight"
        '
        'AdxExcelFunctionDescriptor99
        '
        Me.AdxExcelFunctionDescriptor99.FunctionName = "WilshireIndex"
        '
        'XLLEconomicDataAdditionalModule
        '
        Me.ModuleName = "XLLEconomicDataAdditionalModule"

    End Sub

End Class
