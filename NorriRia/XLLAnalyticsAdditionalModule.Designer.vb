Partial Public Class XLLAnalyticsAdditionalModule
    Inherits AddinExpress.MSO.ADXXLLAdditionalModule

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.AdxExcelFunctionCategory_Analytics = New AddinExpress.MSO.ADXExcelFunctionCategory(Me.components)
        Me.AdxExcelFunctionCategory_PortfolioAnalytics = New AddinExpress.MSO.ADXExcelFunctionCategory(Me.components)
        Me.AdxExcelFunctionDescriptor1 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor1 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor2 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor3 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelParameterDescriptor4 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor2 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.AdxExcelFunctionDescriptor3 = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'AdxExcelFunctionCategory_Analytics
        '
        Me.AdxExcelFunctionCategory_Analytics.CategoryName = "NorriRia Analytics"
        '
        'AdxExcelFunctionCategory_PortfolioAnalytics
        '
        Me.AdxExcelFunctionCategory_PortfolioAnalytics.CategoryName = "NorriRia Portfolio Analytics"
        Me.AdxExcelFunctionCategory_PortfolioAnalytics.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor1)
        Me.AdxExcelFunctionCategory_PortfolioAnalytics.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor2)
        Me.AdxExcelFunctionCategory_PortfolioAnalytics.FunctionDescriptors.Add(Me.AdxExcelFunctionDescriptor3)
        '
        'AdxExcelFunctionDescriptor1
        '
        Me.AdxExcelFunctionDescriptor1.FunctionName = "AIPortfolioOptimize"
        Me.AdxExcelFunctionDescriptor1.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor1)
        Me.AdxExcelFunctionDescriptor1.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor2)
        Me.AdxExcelFunctionDescriptor1.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor3)
        Me.AdxExcelFunctionDescriptor1.ParameterDescriptors.Add(Me.AdxExcelParameterDescriptor4)
        '
        'AdxExcelParameterDescriptor1
        '
        Me.AdxExcelParameterDescriptor1.ParameterName = "portfolio"
        '
        'AdxExcelParameterDescriptor2
        '
        Me.AdxExcelParameterDescriptor2.ParameterName = "period"
        '
        'AdxExcelParameterDescriptor3
        '
        Me.AdxExcelParameterDescriptor3.Description = "=['1' - Conservative, '2'- Moderate, '3'-Balanced, '4'-Growth, '5'-Aggressive , 's'- Max Sharpe Ratio]. Default is 's'"
        Me.AdxExcelParameterDescriptor3.ParameterName = "Risk_Tolerance_Level"
        '
        'AdxExcelParameterDescriptor4
        '
        Me.AdxExcelParameterDescriptor4.Description = "Default value is  4%"
        Me.AdxExcelParameterDescriptor4.ParameterName = "Risk_Free_Rate"
        '
        'AdxExcelFunctionDescriptor2
        '
        Me.AdxExcelFunctionDescriptor2.FunctionName = "AIPortfolioPredictReturns"
        Me.AdxExcelFunctionDescriptor2.IsHidden = True
        '
        'AdxExcelFunctionDescriptor3
        '
        Me.AdxExcelFunctionDescriptor3.FunctionName = "PortfolioEfficientFrontierData"
        '
        'XLLAnalyticsAdditionalModule
        '
        Me.ModuleName = "XLLAnalyticsAdditionalModule"
    End Sub

    Friend WithEvents AdxExcelFunctionCategory_Analytics As AddinExpress.MSO.ADXExcelFunctionCategory
    Friend WithEvents AdxExcelFunctionCategory_PortfolioAnalytics As AddinExpress.MSO.ADXExcelFunctionCategory
    Friend WithEvents AdxExcelFunctionDescriptor1 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor2 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor3 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelParameterDescriptor1 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor2 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor3 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor4 As AddinExpress.MSO.ADXExcelParameterDescriptor
End Class
