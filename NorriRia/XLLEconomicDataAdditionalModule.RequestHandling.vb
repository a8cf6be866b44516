' Provides Excel worksheet functions that each build an economic-data request, run it, and show
' the result either in the calling cell or in the cells below it. Each public function passes
' CallRequest a lambda that picks a request from the shared factory, along with its own name.
' CallRequest checks the license, runs the request and hands the data to PrintResult. PrintResult
' returns scalars unchanged, writes status records and observation tables beneath the caller, and
' otherwise returns the uppercased function name. Any exception along this path becomes the
' message text shown in the cell.
Imports System.Data
Imports Microsoft.Office.Interop
Imports System.ComponentModel
Imports AddinExpress.MSO
Imports System.Collections.Generic
Imports System.Runtime.InteropServices
Imports NorriRia.Forms
Imports NorriRia.Common
Imports NorriRia.Common.NorriRia.Common.Analytics.EconomicData
Imports NorriRia.Common.NorriRia.Common.Analytics.EconomicData.Models
Imports NorriRia.Common.NorriRia.Common.Analytics

Partial Public Class XLLEconomicDataAdditionalModule
     Inherits AddinExpress.MSO.ADXXLLAdditionalModule

    'Excel Functions

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Creates the container on the first call and returns that same instance on later calls.
    ''' </summary>
    Public Overrides Function GetContainer() As IContainer
        If components Is Nothing Then
            components = New System.ComponentModel.Container
        End If
        Return components
    End Function

    Partial Friend Class XLLContainer

#Region "Economic Data functions"

        ''' <summary>
        ''' Stays Nothing until RequestFactory is first read, then holds one factory reused by every
        ''' worksheet function.
        ''' </summary>
        Private Shared _requestFactory As EconomicDataRequestsFactory

        ''' <summary>
        ''' Reads ADXXLLModule.CurrentInstance on every access and caches nothing.
        ''' </summary>
        Friend Shared ReadOnly Property _Module() As AddinExpress.MSO.ADXXLLModule
            Get
                Return AddinExpress.MSO.ADXXLLModule.CurrentInstance
            End Get

        End Property

        ''' <summary>
        ''' Builds the factory lazily, so options are loaded by Load(Nothing) on first use rather
        ''' than when the add-in loads.
        ''' </summary>
        Private Shared ReadOnly Property RequestFactory As EconomicDataRequestsFactory
            Get
                If _requestFactory Is Nothing Then
                    Dim options = New ApplicationOptions()
                    options.Load(Nothing)
                    _requestFactory = New EconomicDataRequestsFactory(options)
                End If
                Return _requestFactory
            End Get
        End Property

        ''' <summary>
        ''' Picks output by runtime type. For example, a StatusModel returned to a formula in B2
        ''' writes labels to B3:B7 and values to C3:C7, and the cell B2 shows the function name.
        ''' </summary>
        Private Shared Function PrintResult(ByVal data As Object, ByVal functionName As String) As Object

            ' When data is Nothing this call throws, and CallRequest returns the exception message
            ' to the cell.
            Dim typeOfObject = data.GetType()

            ' Double, Decimal and String results go straight into the calling cell and write
            ' nothing to the sheet.
            If TypeOf data Is Double OrElse
                TypeOf data Is Decimal OrElse
                    TypeOf data Is String Then Return data

            ' Every write below is offset from the calling cell, so the cell holding the formula
            ' is never overwritten.
            Dim id = DirectCast(XLLModule1.XLLContainer.GetCallerAddress(), Microsoft.Office.Interop.Excel.Range)

            If TypeOf data Is StatusModel Then
                Dim model = DirectCast(data, StatusModel)

                id.Offset(1, 0).Value2 = "Name"
                id.Offset(1, 1).Value2 = model.Name

                id.Offset(2, 0).Value2 = "Seasonal adjustment"
                id.Offset(2, 1).Value2 = model.SeasonalAdjustment

                id.Offset(3, 0).Value2 = "Frequency"
                id.Offset(3, 1).Value2 = model.Frequency

                id.Offset(4, 0).Value2 = "Unit"
                id.Offset(4, 1).Value2 = model.Unit

                id.Offset(5, 0).Value2 = "Last updated"
                id.Offset(5, 1).Value2 = model.LastUpdated
                ' Only the last-updated value cell gets a date format, so the serial value shows
                ' as a date.
                id.Offset(5, 1).NumberFormat = "mm/dd/yyyy"

            End If

            ' This check is separate from the StatusModel check. Any other type writes nothing and
            ' falls through to return the name.
            If TypeOf data Is ICollection(Of ObservationValueModel) Then

                Dim model = DirectCast(data, ICollection(Of ObservationValueModel))

                ' The columns are untyped, so dates and values are passed to the sheet printer as
                ' they are.
                Dim table = New DataTable()
                table.Columns.Add("Observation Date")
                table.Columns.Add("Value")

                For Each row As ObservationValueModel In model
                    table.Rows.Add({row.ObservationDate, row.Value})
                Next

                ' The table starts one row below the caller, the same place where status output
                ' begins.
                ExcelHelper.PrintDataTable(table, id.Offset(1, 0), Nothing)

            End If

            ' The caller cell shows the uppercased name, such as HOURLYEARNINGS, as a label for
            ' the output written beneath it.
            Return functionName

        End Function

        ''' <summary>
        ''' Every worksheet function goes through here, so licensing, request execution and error
        ''' handling happen in one place.
        ''' </summary>
        Private Shared Function CallRequest(ByVal createRequestFunction As Func(Of EconomicDataRequestsFactory, IDataRequest(Of Object)), ByVal functionName As String) As Object

            Try
                ' Runs before the factory is touched, so an invalid license stops the request from
                ' being built or sent, and its message becomes the cell value.
                Licensing.EnsureLicenseIsValid()
                Dim request = createRequestFunction.Invoke(RequestFactory)
                Dim data = request.GetData()

                ' The null-conditional call passes Nothing through instead of throwing when no
                ' name is given.
                Return PrintResult(data, functionName?.ToUpper())
            Catch ex As Exception
                ' Any failure, whether license, options, network or printing, shows up as text in
                ' the cell rather than as an Excel error value.
                Return ex.Message
            End Try

        End Function

#End Region

    ''' <summary>
    ''' Both arguments default to empty strings and are passed to the request as a two-element
    ''' array. The request decides what they mean. The same pattern repeats in every function below.
    ''' </summary>
    Public Shared Function HourlyEarnings(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
        Return CallRequest(Function (x) x.EconomicDataRequests.GetHourlyEarningsRequest(args:={arg1, arg2}), "HourlyEarnings")
    End Function

    Public Shared Function HoursOfProduction(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
        Return CallRequest(Function (x) x.EconomicDataRequests.GetHoursOfProductionRequest(args:={arg1, arg2}), "HoursOfProduction")
    End Function

    Public Shared Function AverageWeeksUnemployed(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
        Return CallRequest(Function (x) x.EconomicDataRequests.GetAverageWeeksUnemployedRequest(args:={arg1, arg2}), "AverageWeeksUnemployed")
    End Function

    Public Shared Function BankReserves(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
        Return CallRequest(Function (x) x.EconomicDataRequests.GetBankReservesRequest(args:={arg1, arg2}), "BankReserves")
    End Function

    Public Shared Function BuildingPermits(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
        Return CallRequest(Function (x) x.EconomicDataRequests.GetBuildingPermitsRequest(args:={arg1, arg2}), "BuildingPermits")
    End Function

    ''' <summary>
    ''' The name passed here differs from the request method's name. Only this string appears in the
    ''' cell, as CANADIANDOLLARTOUSDOLLAR.
    ''' </summary>
    Public Shared Function CanadiandollarToUSdollar(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
        Return CallRequest(Function (x) x.EconomicDataRequests.GetCanadianDollarExchangeRateRequest(args:={arg1, arg2}), "CanadiandollarToUSdollar")
    End Function

    Public Shared Function CapacityUtilisation(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
        Return CallRequest(Function (x) x.EconomicDataRequests.GetCapacityUtilizationRequest(args:={arg1, arg2}), "CapacityUtilisation")
    End Function

    ''' <summary>
    ''' The name is already uppercase, so the cell shows exactly VIX.
    ''' </summary>
    Public Shared Function VIX(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
        Return CallRequest(Function (x) x.EconomicDataRequests.GetVixRequest(args:={arg1, arg2}), "VIX")
    End Function

    Public Shared Function ChainPriceIndex(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
        Return CallRequest(Function (x) x.EconomicDataRequests.GetChainPriceIndexRequest(args:={arg1, arg2}), "ChainPriceIndex")
    End Function

    Public Shared Function ChainPriceIndexWithoutFoodEnergy(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
        Return CallRequest(Function (x) x.EconomicDataRequests.GetChainPriceIndexWithoutFoodEnergyRequest(args:={arg1, arg2}), "ChainPriceIndexWithoutFoodEnergy")
    End Function

    Public Shared Function YuanToUSdollar(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
        Return CallRequest(Function (x) x.EconomicDataRequests.GetCnyToUsdExchangeRateRequest(args:={arg1, arg2}), "YuanToUSdollar")
    End Function

    Public Shared Function Loans(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
        Return CallRequest(Function (x) x.EconomicDataRequests.GetLoansRequest(args:={arg1, arg2}), "Loans")
    End Function

    Public Shared Function TreasuryInflationProtectedSecurities5y(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
        ' VB identifiers are case-insensitive, so the lowercase start of this method name binds
        ' like any other member.
        Return CallRequest(Function (x) x.EconomicDataRequests.GettreasuryInflationProtectedSecurities5yRequest(args:={arg1, arg2}), "TreasuryInflationProtectedSecurities5y")
    End Function

    Public Shared Function TreasuryInflationProtectedSecurities10y(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
        Return CallRequest(Function (x) x.EconomicDataRequests.GettreasuryInflationProtectedSecurities10yRequest(args:={arg1, arg2}), "TreasuryInflationProtectedSecurities10y")
    End Function
End Class
End Class
