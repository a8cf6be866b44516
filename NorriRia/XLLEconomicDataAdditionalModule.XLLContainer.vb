' Exposes a flat set of economic-data functions as public shared methods of the nested
' XLLContainer, inside a module that inherits the Add-in Express ADXXLLAdditionalModule. Every
' method follows one pattern. It wraps its two optional string arguments into a lambda over
' EconomicDataRequestsFactory that selects one Get...Request method. It then hands that lambda and
' its own name to CallRequest and returns the result untouched. No state is shared in this file,
' and all work beyond choosing the factory method and the name string happens in CallRequest.
Imports AddinExpress.MSO
Imports NorriRia.Common.NorriRia.Common.Analytics
Imports NorriRia.Common
Imports NorriRia.Common.NorriRia.Common.Analytics.EconomicData
Partial Public Class XLLEconomicDataAdditionalModule
    Inherits ADXXLLAdditionalModule

    Partial Friend Class XLLContainer

        ''' <summary>
        ''' Both arguments default to an empty string, so a caller that omits them still produces a
        ''' two-element array; for example RealPrivateInvestment("a") builds {"a", ""} and
        ''' RealPrivateInvestment() builds {"", ""}.
        ''' </summary>
        Public Shared Function RealPrivateInvestment(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
            ' The lambda builds the request only when CallRequest invokes it with a factory; until
            ' then arg1 and arg2 sit in the closure, and each invocation creates a fresh array.
            Return CallRequest(Function(x As EconomicDataRequestsFactory) x.GetRealPrivateInvestmentRequest(New String() {arg1, arg2}), "RealPrivateInvestment")
        End Function
        Public Shared Function RealImports(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
            ' The literal "RealImports" matches the function's own name, as every name string here
            ' does; it is typed by hand, so renaming or copying a function means updating it too.
            Return CallRequest(Function(x As EconomicDataRequestsFactory) x.GetRealImportsRequest(New String() {arg1, arg2}), "RealImports")
        End Function
        Public Shared Function RealNetExports(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
            ' Argument order is preserved: arg1 lands in element 0 and arg2 in element 1 of the
            ' array the factory method receives.
            Return CallRequest(Function(x As EconomicDataRequestsFactory) x.GetRealNetExportsRequest(New String() {arg1, arg2}), "RealNetExports")
        End Function
        ''' <summary>
        ''' The return type is Object, so whatever CallRequest produces passes back to the caller
        ''' with no conversion in this method.
        ''' </summary>
        Public Shared Function RealOutput(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicDataRequestsFactory) x.GetRealOutputRequest(New String() {arg1, arg2}), "RealOutput")
        End Function
        Public Shared Function RealPersonalConsumptionExpenditure(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicDataRequestsFactory) x.GetRealPersonalConsumptionExpenditureRequest(New String() {arg1, arg2}), "RealPersonalConsumptionExpenditure")
        End Function
        Public Shared Function RealPersonalConsumptionExpMonthly(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
            ' The name literal differs from the factory method's name only by the missing "Get"
            ' prefix and "Request" suffix; nothing in this file derives one from the other.
            Return CallRequest(Function(x As EconomicDataRequestsFactory) x.GetRealPersonalConsumptionExpMonthlyRequest(New String() {arg1, arg2}), "RealPersonalConsumptionExpMonthly")
        End Function
        Public Shared Function RealPersonalConsumptionExpDurableGoods(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicDataRequestsFactory) x.GetRealPersonalConsumptionExpDurableGoodsRequest(New String() {arg1, arg2}), "RealPersonalConsumptionExpDurableGoods")
        End Function
        Public Shared Function RealPersonalConsumptionExpNondurableGoods(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicDataRequestsFactory) x.GetRealPersonalConsumptionExpNondurableGoodsRequest(New String() {arg1, arg2}), "RealPersonalConsumptionExpNondurableGoods")
        End Function
        Public Shared Function RealPersonalConsumptionExpServices(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
            ' Any exception thrown by the factory method arises inside CallRequest's invocation of
            ' the lambda, not from building the lambda on this line.
            Return CallRequest(Function(x As EconomicDataRequestsFactory) x.GetRealPersonalConsumptionExpServicesRequest(New String() {arg1, arg2}), "RealPersonalConsumptionExpServices")
        End Function
        Public Shared Function RealPersonalIncome(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicDataRequestsFactory) x.GetRealPersonalIncomeRequest(New String() {arg1, arg2}), "RealPersonalIncome")
        End Function
        Public Shared Function RealPotentialGDP(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
            ' Adding a series means copying this two-line pattern with a new factory method and a
            ' matching name literal; this file holds no separate list that also needs an entry.
            Return CallRequest(Function(x As EconomicDataRequestsFactory) x.GetRealPotentialGDPRequest(New String() {arg1, arg2}), "RealPotentialGDP")
        End Function
        Public Shared Function RealPrivateInvestmentNonresidential(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicDataRequestsFactory) x.GetRealPrivateInvestmentNonresidentialRequest(New String() {arg1, arg2}), "RealPrivateInvestmentNonresidential")
        End Function
        Public Shared Function RealPrivateInvestmentResidential(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicDataRequestsFactory) x.GetRealPrivateInvestmentResidentialRequest(New String() {arg1, arg2}), "RealPrivateInvestmentResidential")
        End Function
        Public Shared Function ResidentialConstruction(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicDataRequestsFactory) x.GetResidentialConstructionRequest(New String() {arg1, arg2}), "ResidentialConstruction")
        End Function
        Public Shared Function StandardAndPoors500(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
            ' The arguments pass through as text with no trimming, validation or parsing here, so
            ' any interpretation of them belongs to the factory method or to CallRequest.
            Return CallRequest(Function(x As EconomicDataRequestsFactory) x.GetStandardAndPoors500Request(New String() {arg1, arg2}), "StandardAndPoors500")
        End Function
        Public Shared Function SalesRetailFood(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicDataRequestsFactory) x.GetSalesRetailFoodRequest(New String() {arg1, arg2}), "SalesRetailFood")
        End Function
        Public Shared Function FinancialStressIndex(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicDataRequestsFactory) x.GetFinancialStressIndexRequest(New String() {arg1, arg2}), "FinancialStressIndex")
        End Function
        Public Shared Function Separations(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
            ' Passing Nothing explicitly is not turned into an empty string; the Optional default
            ' applies only when an argument is omitted, so Nothing reaches the array as is.
            Return CallRequest(Function(x As EconomicDataRequestsFactory) x.GetSeparationsRequest(New String() {arg1, arg2}), "Separations")
        End Function
        Public Shared Function TreasuryRate1y(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicDataRequestsFactory) x.GetTreasuryRate1yRequest(New String() {arg1, arg2}), "TreasuryRate1y")
        End Function
        Public Shared Function TreasuryRate10y(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicDataRequestsFactory) x.GetTreasuryRate10yRequest(New String() {arg1, arg2}), "TreasuryRate10y")
        End Function
        Public Shared Function TreasuryRate3m(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
            ' The factory instance arrives as the lambda parameter x from CallRequest; this method
            ' never creates or holds one itself.
            Return CallRequest(Function(x As EconomicDataRequestsFactory) x.GetTreasuryRate3mRequest(New String() {arg1, arg2}), "TreasuryRate3m")
        End Function
        Public Shared Function TreasuryRate5y(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicDataRequestsFactory) x.GetTreasuryRate5yRequest(New String() {arg1, arg2}), "TreasuryRate5y")
        End Function
        Public Shared Function USdollarToEuro(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicDataRequestsFactory) x.GetUSdollarToEuroRequest(New String() {arg1, arg2}), "USdollarToEuro")
        End Function
        Public Shared Function USdollarToPound(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
            ' Each call builds its own closure over its own arg1 and arg2, so repeated calls with
            ' different arguments never share an array.
            Return CallRequest(Function(x As EconomicDataRequestsFactory) x.GetUSdollarToPoundRequest(New String() {arg1, arg2}), "USdollarToPound")
        End Function
        Public Shared Function USDollarWeightedAverage(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicDataRequestsFactory) x.GetUSDollarWeightedAverageRequest(New String() {arg1, arg2}), "USDollarWeightedAverage")
        End Function
        Public Shared Function UnemploymentRate(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
            ' The array always has exactly two elements, even when both arguments are empty, so
            ' the factory method never receives a shorter or longer array from this container.
            Return CallRequest(Function(x As EconomicDataRequestsFactory) x.GetUnemploymentRateRequest(New String() {arg1, arg2}), "UnemploymentRate")
        End Function
        Public Shared Function VehicleSalesLightWeight(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicDataRequestsFactory) x.GetVehicleSalesLightWeightRequest(New String() {arg1, arg2}), "VehicleSalesLightWeight")
        End Function
        Public Shared Function WilshireIndex(Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "") As Object
            ' Each method is self-contained, so the order of declarations, which is not
            ' alphabetical, has no effect on behaviour.
            Return CallRequest(Function(x As EconomicDataRequestsFactory) x.GetWilshireIndexRequest(New String() {arg1, arg2}), "WilshireIndex")
        End Function


    End Class

End Class
