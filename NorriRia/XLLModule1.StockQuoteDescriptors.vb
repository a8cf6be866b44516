#Region "Imports"

Imports System.Web
Imports System.Runtime.InteropServices.Marshal
Imports System.ComponentModel
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports System.Drawing
Imports System.Runtime.CompilerServices
Imports System.Xml.Serialization
Imports EO
Imports EO.WebBrowser
Imports EO.WebBrowser.DOM

Imports System.Dynamic
Imports Newtonsoft.Json.Linq
#End Region

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        Me.AdxExcelFunctionDescriptor1292 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor339 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor340 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor341 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor342 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor1293 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor343 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor344 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor345 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor346 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor347 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor1294 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor348 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor349 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor350 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor351 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor1295 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor352 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor353 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor354 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor1296 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor355 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor356 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor357 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor1297 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor358 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor359 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor360 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor361 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor1298 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor362 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor363 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor364 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor1299 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor365 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor366 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor1300 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor367 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor368 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor1301 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor369 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor370 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor1302 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor371 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor372 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor1303 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor373 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor374 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor1304 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor375 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor376 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor1305 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor377 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor378 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor1306 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor379 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor380 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor1307 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor381 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor382 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor1308 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor383 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor384 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor385 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor1309 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor386 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor387 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor388 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'AdxExcelFunctionCategory_NorriRia_Stocks
        '
        AdxExcelFunctionCategory_NorriRia_Stocks.CategoryName = "NorriRia   Stocks"
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor2)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor3)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor4)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor5)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor6)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor7)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor8)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor9)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor10)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor11)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor12)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor13)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor14)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor15)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor16)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor17)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor18)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor19)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor20)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor21)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor22)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor23)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor24)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor25)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor26)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor27)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor28)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor29)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor30)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor31)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor32)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor33)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor34)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor35)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor36)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor37)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor38)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor39)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor40)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor41)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor42)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor43)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor44)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor45)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor46)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor47)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor48)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor49)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor50)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor51)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor52)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor53)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor54)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor55)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor56)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor57)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor125)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor120)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor58)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor121)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor59)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor97)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor60)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor61)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor62)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor63)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor64)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor65)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor66)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor67)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor68)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor69)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor70)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor71)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor72)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor73)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor74)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor75)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor76)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor77)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor122)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor78)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor79)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor80)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor81)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor82)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor83)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor84)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor85)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor86)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor87)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor98)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor123)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor124)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor119)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor126)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor173)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor174)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor240)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor241)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor242)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor175)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor243)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor185)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor186)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor187)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor189)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor190)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor191)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor192)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor193)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor194)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor195)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor196)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor197)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor198)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor199)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor200)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor201)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor202)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor203)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor204)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor205)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor206)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor207)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor208)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor209)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor210)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor211)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor212)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor213)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor214)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor215)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor216)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor217)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor218)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor219)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor220)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor221)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor222)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor223)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor224)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor225)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor226)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor227)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor228)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor229)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor230)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor231)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor389)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor390)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor391)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor392)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor393)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor394)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor395)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor396)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor401)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor402)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor403)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor424)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor425)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor426)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor427)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor428)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor429)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor430)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor431)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor432)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor433)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor434)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor435)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor436)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor437)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor438)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor439)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor440)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor441)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor442)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor443)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor444)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor445)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor446)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor447)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor448)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor449)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor457)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor458)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor493)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor506)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor507)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor508)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor509)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor510)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor511)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor512)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor513)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor514)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor515)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor516)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor517)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor602)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor603)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor604)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor605)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor606)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor607)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor608)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor609)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor610)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor611)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor612)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor613)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor614)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor615)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor616)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor617)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor618)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor619)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor620)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor621)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor622)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor623)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor624)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor625)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor626)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor627)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor628)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor629)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor630)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor631)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor632)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor633)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor634)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor635)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor636)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor637)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor638)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor639)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor640)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor641)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor642)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor643)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor644)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor645)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor646)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor647)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor648)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor649)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor650)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor651)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor652)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor653)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor654)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor655)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor656)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor657)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor658)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor659)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor660)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor661)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor662)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor663)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor664)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor665)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor666)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor667)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor668)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor669)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor670)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor601)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor491)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor492)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor546)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor578)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1045)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1046)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1047)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1048)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1049)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1050)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1051)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1052)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1053)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1054)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1055)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1056)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1057)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1058)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1059)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1060)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1061)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1062)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1063)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1064)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1065)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1084)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1086)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1087)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1088)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1089)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1090)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1091)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1092)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1093)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1094)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1095)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1096)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1101)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1102)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1103)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1104)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1105)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1106)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1107)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1108)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1109)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1110)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1111)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1112)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1129)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1113)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1083)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1114)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1115)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1116)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1202)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1203)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1117)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1118)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1119)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1120)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1121)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1122)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1123)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1124)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1125)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1126)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1127)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1128)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1139)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1140)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1141)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1142)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1143)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1144)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1145)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1146)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1147)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1148)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1149)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1150)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1151)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1152)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1153)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1154)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1155)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1157)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1158)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1159)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1160)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1161)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1162)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1166)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1167)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1163)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1164)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1165)
        AdxExcelFunctionCategory_NorriRia_Stocks.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1241)
        '
        'AdxExcelFunctionDescriptor1
        '
        Me.AdxExcelFunctionDescriptor1.FunctionName = "Ask"
        Me.AdxExcelFunctionDescriptor1.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor2
        '
        Me.AdxExcelFunctionDescriptor2.FunctionName = "AverageDailyVolume"
        Me.AdxExcelFunctionDescriptor2.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor3
        '
        Me.AdxExcelFunctionDescriptor3.FunctionName = "AskSize"
        Me.AdxExcelFunctionDescriptor3.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor4
        '
        Me.AdxExcelFunctionDescriptor4.FunctionName = "Bid"
        Me.AdxExcelFunctionDescriptor4.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor5
        '
        Me.AdxExcelFunctionDescriptor5.FunctionName = "Ask_Real_time"
        Me.AdxExcelFunctionDescriptor5.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor6
        '
        Me.AdxExcelFunctionDescriptor6.FunctionName = "Bid_Real_time"
        Me.AdxExcelFunctionDescriptor6.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor7
        '
        Me.AdxExcelFunctionDescriptor7.FunctionName = "BookValue"
        Me.AdxExcelFunctionDescriptor7.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor8
        '
        Me.AdxExcelFunctionDescriptor8.FunctionName = "BidSize"
        Me.AdxExcelFunctionDescriptor8.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor9
        '
        Me.AdxExcelFunctionDescriptor9.FunctionName = "Change_PercentChange"
        Me.AdxExcelFunctionDescriptor9.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor10
        '
        Me.AdxExcelFunctionDescriptor10.FunctionName = "Change"
        Me.AdxExcelFunctionDescriptor10.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor11
        '
        Me.AdxExcelFunctionDescriptor11.FunctionName = "Commission"
        Me.AdxExcelFunctionDescriptor11.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor12
        '
        Me.AdxExcelFunctionDescriptor12.FunctionName = "Change_Real_time"
        Me.AdxExcelFunctionDescriptor12.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor13
        '
        Me.AdxExcelFunctionDescriptor13.FunctionName = "AfterHoursChange_Real_time"
        Me.AdxExcelFunctionDescriptor13.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor14
        '
        Me.AdxExcelFunctionDescriptor14.FunctionName = "DividendPerShare"
        Me.AdxExcelFunctionDescriptor14.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor15
        '
        Me.AdxExcelFunctionDescriptor15.FunctionName = "LastTradeDate"
        Me.AdxExcelFunctionDescriptor15.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor16
        '
        Me.AdxExcelFunctionDescriptor16.FunctionName = "TradeDate"
        Me.AdxExcelFunctionDescriptor16.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor17
        '
        Me.AdxExcelFunctionDescriptor17.FunctionName = "EarningsPerShare"
        Me.AdxExcelFunctionDescriptor17.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor18
        '
        Me.AdxExcelFunctionDescriptor18.FunctionName = "EPSEstimateCurrentYear"
        Me.AdxExcelFunctionDescriptor18.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor19
        '
        Me.AdxExcelFunctionDescriptor19.FunctionName = "EPSEstimateNextYear"
        Me.AdxExcelFunctionDescriptor19.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor20
        '
        Me.AdxExcelFunctionDescriptor20.FunctionName = "EPSEstimateNextQuarter"
        Me.AdxExcelFunctionDescriptor20.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor21
        '
        Me.AdxExcelFunctionDescriptor21.FunctionName = "FloatShares"
        Me.AdxExcelFunctionDescriptor21.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor22
        '
        Me.AdxExcelFunctionDescriptor22.FunctionName = "DaysLow"
        Me.AdxExcelFunctionDescriptor22.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor23
        '
        Me.AdxExcelFunctionDescriptor23.FunctionName = "HoldingsGainPercent"
        Me.AdxExcelFunctionDescriptor23.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor24
        '
        Me.AdxExcelFunctionDescriptor24.FunctionName = "AnnualizedGain"
        Me.AdxExcelFunctionDescriptor24.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor25
        '
        Me.AdxExcelFunctionDescriptor25.FunctionName = "HoldingsGain"
        Me.AdxExcelFunctionDescriptor25.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor26
        '
        Me.AdxExcelFunctionDescriptor26.FunctionName = "HoldingsGainPercent_Real_time"
        Me.AdxExcelFunctionDescriptor26.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor27
        '
        Me.AdxExcelFunctionDescriptor27.FunctionName = "Holdings_GainReal_time"
        Me.AdxExcelFunctionDescriptor27.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor28
        '
        Me.AdxExcelFunctionDescriptor28.FunctionName = "DaysHigh"
        Me.AdxExcelFunctionDescriptor28.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor29
        '
        Me.AdxExcelFunctionDescriptor29.FunctionName = "MoreInfo"
        Me.AdxExcelFunctionDescriptor29.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor30
        '
        Me.AdxExcelFunctionDescriptor30.FunctionName = "OrderBook_Real_time"
        Me.AdxExcelFunctionDescriptor30.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor31
        '
        Me.AdxExcelFunctionDescriptor31.FunctionName = "FiftyTwo_weekLow"
        Me.AdxExcelFunctionDescriptor31.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor32
        '
        Me.AdxExcelFunctionDescriptor32.FunctionName = "MarketCapitalization"
        Me.AdxExcelFunctionDescriptor32.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor33
        '
        Me.AdxExcelFunctionDescriptor33.FunctionName = "MarketCap_Real_time"
        Me.AdxExcelFunctionDescriptor33.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor34
        '
        Me.AdxExcelFunctionDescriptor34.FunctionName = "EBITDA"
        Me.AdxExcelFunctionDescriptor34.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor35
        '
        Me.AdxExcelFunctionDescriptor35.FunctionName = "ChangeFrom52_weekLow"
        Me.AdxExcelFunctionDescriptor35.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor36
        '
        Me.AdxExcelFunctionDescriptor36.FunctionName = "PercentChangeFrom52_weekLow"
        Me.AdxExcelFunctionDescriptor36.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor37
        '
        Me.AdxExcelFunctionDescriptor37.FunctionName = "FiftyTwo_weekHigh"
        Me.AdxExcelFunctionDescriptor37.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor38
        '
        Me.AdxExcelFunctionDescriptor38.FunctionName = "LastTrade_Real_time_WithTime"
        Me.AdxExcelFunctionDescriptor38.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor39
        '
        Me.AdxExcelFunctionDescriptor39.FunctionName = "ChangePercent_Real_time"
        Me.AdxExcelFunctionDescriptor39.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor40
        '
        Me.AdxExcelFunctionDescriptor40.FunctionName = "LastTradeSize"
        Me.AdxExcelFunctionDescriptor40.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor41
        '
        Me.AdxExcelFunctionDescriptor41.FunctionName = "ChangeFrom52_weekHigh"
        Me.AdxExcelFunctionDescriptor41.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor42
        '
        Me.AdxExcelFunctionDescriptor42.FunctionName = "PercentChangeFrom52_weekHigh"
        Me.AdxExcelFunctionDescriptor42.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor43
        '
        Me.AdxExcelFunctionDescriptor43.FunctionName = "LastTrade_WithTime"
        Me.AdxExcelFunctionDescriptor43.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor44
        '
        Me.AdxExcelFunctionDescriptor44.FunctionName = "LastTrade_PriceOnly"
        Me.AdxExcelFunctionDescriptor44.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor45
        '
        Me.AdxExcelFunctionDescriptor45.FunctionName = "HighLimit"
        Me.AdxExcelFunctionDescriptor45.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor46
        '
        Me.AdxExcelFunctionDescriptor46.FunctionName = "LowLimit"
        Me.AdxExcelFunctionDescriptor46.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor47
        '
        Me.AdxExcelFunctionDescriptor47.FunctionName = "DaysRange"
        Me.AdxExcelFunctionDescriptor47.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor48
        '
        Me.AdxExcelFunctionDescriptor48.FunctionName = "DaysRange_Real_time"
        Me.AdxExcelFunctionDescriptor48.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor49
        '
        Me.AdxExcelFunctionDescriptor49.FunctionName = "Fifty_dayMovingAverage"
        Me.AdxExcelFunctionDescriptor49.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor50
        '
        Me.AdxExcelFunctionDescriptor50.FunctionName = "TwoHundred_dayMovingAverage"
        Me.AdxExcelFunctionDescriptor50.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor51
        '
        Me.AdxExcelFunctionDescriptor51.FunctionName = "ChangeFrom200_dayMovingAverage"
        Me.AdxExcelFunctionDescriptor51.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor52
        '
        Me.AdxExcelFunctionDescriptor52.FunctionName = "PercentChangeFrom200_dayMovingAverage"
        Me.AdxExcelFunctionDescriptor52.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor53
        '
        Me.AdxExcelFunctionDescriptor53.FunctionName = "ChangeFrom50_dayMovingAverage"
        Me.AdxExcelFunctionDescriptor53.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor54
        '
        Me.AdxExcelFunctionDescriptor54.FunctionName = "PercentChangeFrom50_dayMovingAverage"
        Me.AdxExcelFunctionDescriptor54.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor55
        '
        Me.AdxExcelFunctionDescriptor55.Description = "This function will return the full "
        Me.AdxExcelFunctionDescriptor55.FunctionName = "Name"
        Me.AdxExcelFunctionDescriptor55.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor56
        '
        Me.AdxExcelFunctionDescriptor56.FunctionName = "Notes"
        Me.AdxExcelFunctionDescriptor56.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor57
        '
        Me.AdxExcelFunctionDescriptor57.FunctionName = "OpenPrice"
        '
        'AdxExcelFunctionDescriptor125
        '
        Me.AdxExcelFunctionDescriptor125.FunctionName = "Open1"
        Me.AdxExcelFunctionDescriptor125.IsHidden = True
        '
        'AdxExcelFunctionDescriptor120
        '
        Me.AdxExcelFunctionDescriptor120.FunctionName = "Open2"
        Me.AdxExcelFunctionDescriptor120.IsHidden = True
        Me.AdxExcelFunctionDescriptor120.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor58
        '
        Me.AdxExcelFunctionDescriptor58.FunctionName = "PreviousClose"
        Me.AdxExcelFunctionDescriptor58.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor121
        '
        Me.AdxExcelFunctionDescriptor121.FunctionName = "PreviousClose2"
        Me.AdxExcelFunctionDescriptor121.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor59
        '
        Me.AdxExcelFunctionDescriptor59.FunctionName = "PricePaid"
        Me.AdxExcelFunctionDescriptor59.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor97
        '
        Me.AdxExcelFunctionDescriptor97.FunctionName = "Ask1"
        Me.AdxExcelFunctionDescriptor97.IsHidden = True
        Me.AdxExcelFunctionDescriptor97.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor60
        '
        Me.AdxExcelFunctionDescriptor60.FunctionName = "ChangeinPercent"
        Me.AdxExcelFunctionDescriptor60.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor61
        '
        Me.AdxExcelFunctionDescriptor61.FunctionName = "PricePerSales"
        Me.AdxExcelFunctionDescriptor61.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor62
        '
        Me.AdxExcelFunctionDescriptor62.FunctionName = "PricePerBook"
        Me.AdxExcelFunctionDescriptor62.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor63
        '
        Me.AdxExcelFunctionDescriptor63.FunctionName = "Ex_DividendDate"
        Me.AdxExcelFunctionDescriptor63.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor64
        '
        Me.AdxExcelFunctionDescriptor64.FunctionName = "PERatio"
        Me.AdxExcelFunctionDescriptor64.IsThreadSafe = True
        Me.AdxExcelFunctionDescriptor64.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor256)
        '
        'AdxExcelParameterDescriptor256
        '
        Me.AdxExcelParameterDescriptor256.Description = "MSFT"
        Me.AdxExcelParameterDescriptor256.ParameterName = "Symbol"
        '
        'AdxExcelFunctionDescriptor65
        '
        Me.AdxExcelFunctionDescriptor65.FunctionName = "DividendPayDate"
        Me.AdxExcelFunctionDescriptor65.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor66
        '
        Me.AdxExcelFunctionDescriptor66.FunctionName = "PERatio_Real_time"
        Me.AdxExcelFunctionDescriptor66.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor67
        '
        Me.AdxExcelFunctionDescriptor67.FunctionName = "PEGRatio"
        Me.AdxExcelFunctionDescriptor67.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor68
        '
        Me.AdxExcelFunctionDescriptor68.FunctionName = "Price_EPSEstimateCurrentYear"
        Me.AdxExcelFunctionDescriptor68.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor69
        '
        Me.AdxExcelFunctionDescriptor69.FunctionName = "Price_EPSEstimateNextYear"
        Me.AdxExcelFunctionDescriptor69.IsThreadSafe = True
        '
        'AdxExcelFunctionDescriptor70
        '
        Me.AdxExcelFunctionDescriptor70.FunctionName = "TheSymbol"
    End Sub
End Class
