' Wraps two caller-supplied strings into query objects, one per economic data series, and turns
' each into a request through EconomicDataRequestsFactory. Each class whose name ends in Query
' holds a FirstArgument and a SecondArgument field and a CreateRequest method. That method copies
' both fields into a fresh two-element string array and passes it to the single factory method
' that matches the class. Control runs from the caller filling the fields, to CreateRequest, to
' the factory, and the factory's IDataRequest(Of Object) is returned unchanged. The factory is
' passed in on each call and CreateRequest does not store it, and instances share no state, so the
' fields must be set before CreateRequest is called.
Imports AddinExpress.XL
Imports NorriRia.Common.NorriRia.Common.Analytics
Imports NorriRia.Common.NorriRia.Common.Analytics.EconomicData


Partial Public Class XLLEconomicDataAdditionalModule
    Inherits AddinExpress.MSO.ADXXLLAdditionalModule
#Region "Economic Data"

    Partial Friend Class XLLContainer

#Region "Social Welfare V"

        Partial Friend NotInheritable Class EmployeesServiceProvidingQuery

            ''' <summary>
            ''' FirstArgument goes into the request array first and SecondArgument second. The array
            ''' literal sets that order, not the field declarations, so reordering the fields is
            ''' harmless but swapping them in the literal is not.
            ''' </summary>
            Public FirstArgument As String
            ''' <summary>
            ''' Like FirstArgument, this starts as Nothing until assigned; a Nothing value still
            ''' occupies its slot, so the array built from these fields has exactly two elements
            ''' either way.
            ''' </summary>
            Public SecondArgument As String

            ''' <summary>
            ''' A new two-element array is built on each call. Reassigning FirstArgument or
            ''' SecondArgument afterwards does not change an array already handed to the factory.
            ''' </summary>
            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                ' No check is made here on x or on either field, so the outcome for Nothing or
                ' unexpected text depends entirely on GetEmployeesServiceProvidingRequest, whose
                ' result is passed straight back.
                Return x.GetEmployeesServiceProvidingRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class
#End Region

#Region "Money Market VI"

        ''' <summary>
        ''' Maps to GetFederalDebtRequest. The class is Friend and nested in a Friend container, so
        ''' its Public fields are reachable only from code in this assembly despite their modifier.
        ''' </summary>
        Friend NotInheritable Class FederalDebtQuery

            ''' <summary>
            ''' Typically set with an object initializer, e.g. New FederalDebtQuery With
            ''' {.FirstArgument = "a", .SecondArgument = "b"}, after which CreateRequest sends {"a",
            ''' "b"} with "a" at index 0.
            ''' </summary>
            Public FirstArgument As String
            ''' <summary>
            ''' If left unassigned in that example, this stays Nothing and the array becomes {"a",
            ''' Nothing}, still two elements long.
            ''' </summary>
            Public SecondArgument As String

            ''' <summary>
            ''' The factory arrives as an argument on every call, so one query object can build
            ''' requests from different factories without being recreated.
            ''' </summary>
            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                ' The result is returned directly, with no wrapping or caching, so the caller
                ' receives exactly the object the factory produced.
                Return x.GetFederalDebtRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        ''' <summary>
        ''' Maps to GetFederalFundsRateRequest; the pair carries no meaning in this class, and how
        ''' the two slots are read is decided by that factory method.
        ''' </summary>
        Friend NotInheritable Class FederalFundsRateQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                ' The two fields are read one after the other while the array is built, so the
                ' pair stays consistent only if no other code writes them during this call.
                Return x.GetFederalFundsRateRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        ''' <summary>
        ''' Maps to GetFederalOutlaysRequest; its body has the same two-slot layout as its
        ''' neighbours, and only the factory method called differs.
        ''' </summary>
        Friend NotInheritable Class FederalOutlaysQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetFederalOutlaysRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        ''' <summary>
        ''' Maps to GetFederalReceiptsRequest. CreateRequest takes no parameters besides the
        ''' factory, so what gets sent can only be changed through the fields or the array literal.
        ''' </summary>
        Friend NotInheritable Class FederalReceiptsQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetFederalReceiptsRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        ''' <summary>
        ''' Maps to GetFederalSurplusOrDeficitRequest. Because the class is NotInheritable, no
        ''' subclass can change how CreateRequest builds its array.
        ''' </summary>
        Friend NotInheritable Class FederalSurplusOrDeficitQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetFederalSurplusOrDeficitRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        ''' <summary>
        ''' Maps to GetGasolinePriceRequest; with no constructor declared, New GasolinePriceQuery()
        ''' takes no arguments and leaves both fields Nothing.
        ''' </summary>
        Friend NotInheritable Class GasolinePriceQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetGasolinePriceRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        ''' <summary>
        ''' Maps to GetGDPPriceDeflatorRequest; each instance holds its own pair, so two queries of
        ''' this type never see each other's values.
        ''' </summary>
        Friend NotInheritable Class GDPPriceDeflatorQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetGDPPriceDeflatorRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        ''' <summary>
        ''' Maps to GetHiresRequest. QuitsQuery and SeparationsQuery further down have the same body
        ''' shape but call different factory methods, so they cannot stand in for one another.
        ''' </summary>
        Friend NotInheritable Class HiresQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetHiresRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        ''' <summary>
        ''' Maps to GetHousePriceIndexRequest, not the 20city method; this class and the next differ
        ''' only in which factory method they call.
        ''' </summary>
        Friend NotInheritable Class HousePriceIndexQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetHousePriceIndexRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        ''' <summary>
        ''' Maps to GetHousePriceIndex20cityRequest; using HousePriceIndexQuery in its place keeps
        ''' the same arguments but produces a different request.
        ''' </summary>
        Friend NotInheritable Class HousePriceIndex20cityQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetHousePriceIndex20cityRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        ''' <summary>
        ''' Maps to GetIndustrialProductionRequest; no trimming, parsing or case change happens
        ''' here, so the field text reaches the factory exactly as assigned.
        ''' </summary>
        Friend NotInheritable Class IndustrialProductionQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetIndustrialProductionRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        ''' <summary>
        ''' Maps to the factory member GetInitialCliamsRequest; the name in the call must match the
        ''' factory's spelling exactly, and that spelling differs from this class's name.
        ''' </summary>
        Friend NotInheritable Class InitialClaimsQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetInitialCliamsRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        ''' <summary>
        ''' Maps to GetInventoriesRequest. CreateRequest is Friend, so only code in this assembly
        ''' can turn these fields into a request.
        ''' </summary>
        Friend NotInheritable Class InventoriesQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetInventoriesRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        ''' <summary>
        ''' Maps to GetYenToUSdollarRequest; the array holds strings only, so numbers or dates must
        ''' be converted to text before they are assigned to the fields.
        ''' </summary>
        Friend NotInheritable Class YenToUSdollarQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetYenToUSdollarRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        ''' <summary>
        ''' Maps to GetJobOpeningsRequest; the declared return type is the interface IDataRequest(Of
        ''' Object), so callers see only that interface and not the factory's concrete type.
        ''' </summary>
        Friend NotInheritable Class JobOpeningsQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetJobOpeningsRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        ''' <summary>
        ''' Maps to GetLaborForceRequest; the participation rate class right after it shares the
        ''' name prefix but calls a separate factory method.
        ''' </summary>
        Friend NotInheritable Class LaborForceQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetLaborForceRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        Friend NotInheritable Class LaborForceParticipationRateQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                ' Sends the same two-slot array that LaborForceQuery sends; only the factory
                ' method that receives it differs.
                Return x.GetLaborForceParticipationRateRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        ''' <summary>
        ''' Maps to GetLayoffsDischargesRequest. An instance can be reused: assign new field values
        ''' and call CreateRequest again to get a request built from them.
        ''' </summary>
        Friend NotInheritable Class LayoffsDischargesQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetLayoffsDischargesRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        ''' <summary>
        ''' Maps to GetManufactureOrdersDurablesRequest; the nondefense capital goods class below is
        ''' separate and has its own factory call.
        ''' </summary>
        Friend NotInheritable Class ManufactureOrdersDurablesQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetManufactureOrdersDurablesRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        Friend NotInheritable Class ManufactureOrdersNondefenseCapitalGoodsQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetManufactureOrdersNondefenseCapitalGoodsRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        ''' <summary>
        ''' Maps to GetMonetaryBaseRequest; this class keeps no reference to the factory after
        ''' CreateRequest returns, so the factory's lifetime is up to the caller.
        ''' </summary>
        Friend NotInheritable Class MonetaryBaseQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetMonetaryBaseRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        ''' <summary>
        ''' Maps to GetMoneySupplyM1Request. MoneySupplyM2Query matches it apart from the factory
        ''' method, so picking the wrong one of the two still compiles and runs.
        ''' </summary>
        Friend NotInheritable Class MoneySupplyM1Query

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetMoneySupplyM1Request(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        Friend NotInheritable Class MoneySupplyM2Query

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetMoneySupplyM2Request(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        ''' <summary>
        ''' Maps to GetMortgageRate15yRequest; the term comes from the method called, not from
        ''' either argument, so no field value can turn this into the 30y request.
        ''' </summary>
        Friend NotInheritable Class MortgageRate15yQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetMortgageRate15yRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        ''' <summary>
        ''' Maps to GetMortgageRate30yRequest, the counterpart of the 15y class above, with the same
        ''' field layout.
        ''' </summary>
        Friend NotInheritable Class MortgageRate30yQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetMortgageRate30yRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        ''' <summary>
        ''' Maps to GetNaturalGasPriceRequest; for example, FirstArgument "p" and SecondArgument "q"
        ''' reach the factory as {"p", "q"}.
        ''' </summary>
        Friend NotInheritable Class NaturalGasPriceQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetNaturalGasPriceRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        ''' <summary>
        ''' Maps to GetHousingStartsRequest; ResidentialConstructionQuery further down calls a
        ''' different method, so the two are not substitutes.
        ''' </summary>
        Friend NotInheritable Class HousingStartsQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetHousingStartsRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        ''' <summary>
        ''' Maps to GetPersonalSavingsRateRequest, with no checks on either argument before the
        ''' call.
        ''' </summary>
        Friend NotInheritable Class PersonalSavingsRateQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetPersonalSavingsRateRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        ''' <summary>
        ''' Maps to GetPopulationRequest; the arguments are passed through without any change.
        ''' </summary>
        Friend NotInheritable Class PopulationQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetPopulationRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        ''' <summary>
        ''' Maps to GetProducerPriceIndexCrudeGoodsRequest, the first of six producer price classes
        ''' here that differ only in the factory method they call.
        ''' </summary>
        Friend NotInheritable Class ProducerPriceIndexCrudeGoodsQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetProducerPriceIndexCrudeGoodsRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        Friend NotInheritable Class ProducerPriceIndexFinalDemandQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetProducerPriceIndexFinalDemandRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        ''' <summary>
        ''' Maps to the WithoutFoodEnergy variant of the final demand method; that variant is chosen
        ''' by the class used, not by either argument.
        ''' </summary>
        Friend NotInheritable Class ProducerPriceIndexFinalDemandWithoutFoodEnergyQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetProducerPriceIndexFinalDemandWithoutFoodEnergyRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        Friend NotInheritable Class ProducerPriceIndexFinishedGoodsQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetProducerPriceIndexFinishedGoodsRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        ''' <summary>
        ''' Likewise maps to the WithoutFoodEnergy variant of the finished goods method, separate
        ''' from ProducerPriceIndexFinishedGoodsQuery just above.
        ''' </summary>
        Friend NotInheritable Class ProducerPriceIndexFinishedGoodsWithoutFoodEnergyQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetProducerPriceIndexFinishedGoodsWithoutFoodEnergyRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        ''' <summary>
        ''' Maps to GetProducerPriceIndexMaterialRequest, the last class in the producer price
        ''' group.
        ''' </summary>
        Friend NotInheritable Class ProducerPriceIndexMaterialQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetProducerPriceIndexMaterialRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        ''' <summary>
        ''' Maps to GetQuitsRequest, which is distinct from the hires and separations methods
        ''' despite the same argument layout.
        ''' </summary>
        Friend NotInheritable Class QuitsQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetQuitsRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        ''' <summary>
        ''' Maps to GetRealExportsRequest. RealImportsQuery and RealNetExportsQuery each call their
        ''' own method, and none of the three combines the others' results here.
        ''' </summary>
        Friend NotInheritable Class RealExportsQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetRealExportsRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        Friend NotInheritable Class RealGovtExpenditureQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetRealGovtExpenditureRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        ''' <summary>
        ''' Maps to GetRealGDPRequest; RealPotentialGDPQuery further down builds a different request
        ''' from the same kind of pair.
        ''' </summary>
        Friend NotInheritable Class RealGDPQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetRealGDPRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        ''' <summary>
        ''' Maps to GetRealPrivateInvestmentRequest; the Nonresidential and Residential variants are
        ''' separate classes further down, each with its own method.
        ''' </summary>
        Friend NotInheritable Class RealPrivateInvestmentQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetRealPrivateInvestmentRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        Friend NotInheritable Class RealImportsQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetRealImportsRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        Friend NotInheritable Class RealNetExportsQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetRealNetExportsRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        Friend NotInheritable Class RealOutputQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetRealOutputRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        ''' <summary>
        ''' Maps to GetRealPersonalConsumptionExpenditureRequest; the four classes after it use a
        ''' shortened Exp prefix and are each tied to their own method.
        ''' </summary>
        Friend NotInheritable Class RealPersonalConsumptionExpenditureQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetRealPersonalConsumptionExpenditureRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        Friend NotInheritable Class RealPersonalConsumptionExpMonthlyQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetRealPersonalConsumptionExpMonthlyRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        Friend NotInheritable Class RealPersonalConsumptionExpDurableGoodsQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetRealPersonalConsumptionExpDurableGoodsRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        Friend NotInheritable Class RealPersonalConsumptionExpNondurableGoodsQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetRealPersonalConsumptionExpNondurableGoodsRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        Friend NotInheritable Class RealPersonalConsumptionExpServicesQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetRealPersonalConsumptionExpServicesRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        ''' <summary>
        ''' Maps to GetRealPersonalIncomeRequest, with the two fields forwarded in declaration
        ''' order.
        ''' </summary>
        Friend NotInheritable Class RealPersonalIncomeQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetRealPersonalIncomeRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        Friend NotInheritable Class RealPotentialGDPQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetRealPotentialGDPRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        Friend NotInheritable Class RealPrivateInvestmentNonresidentialQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetRealPrivateInvestmentNonresidentialRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        Friend NotInheritable Class RealPrivateInvestmentResidentialQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetRealPrivateInvestmentResidentialRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        ''' <summary>
        ''' Maps to GetResidentialConstructionRequest; this is distinct from the housing starts
        ''' method above.
        ''' </summary>
        Friend NotInheritable Class ResidentialConstructionQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetResidentialConstructionRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        Friend NotInheritable Class StandardAndPoors500Query

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                ' Uses the same two-slot layout as its neighbours; the factory method alone gives
                ' the slots their meaning.
                Return x.GetStandardAndPoors500Request(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        Friend NotInheritable Class SalesRetailFoodQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetSalesRetailFoodRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        ''' <summary>
        ''' Maps to GetFinancialStressIndexRequest and, like every class here, does nothing to the
        ''' values between the fields and the factory.
        ''' </summary>
        Friend NotInheritable Class FinancialStressIndexQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetFinancialStressIndexRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        Friend NotInheritable Class SeparationsQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetSeparationsRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        ''' <summary>
        ''' Maps to GetTreasuryRate1yRequest. The four treasury classes are listed as 1y, 10y, 3m,
        ''' 5y, and each is bound to its own method whatever the listing order.
        ''' </summary>
        Friend NotInheritable Class TreasuryRate1yQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetTreasuryRate1yRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        Friend NotInheritable Class TreasuryRate10yQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetTreasuryRate10yRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        Friend NotInheritable Class TreasuryRate3mQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                Return x.GetTreasuryRate3mRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        Friend NotInheritable Class TreasuryRate5yQuery

            Public FirstArgument As String
            Public SecondArgument As String

            Friend Function CreateRequest(x As EconomicDataRequestsFactory) As IDataRequest(Of Object)
                ' This is the last query class in the region; like the others, it returns the
                ' factory's request without inspecting it.
                Return x.GetTreasuryRate5yRequest(New String() {FirstArgument, SecondArgument})
            End Function
        End Class

        Partial Friend NotInheritable Class hf

            ''' <summary>
            ''' A plain holder of two public strings with no initializers, so both are Nothing until
            ''' assigned; no method in this declaration reads them.
            ''' </summary>
            Public asa As String
            ''' <summary>
            ''' This field is set independently of asa, and nothing in this declaration pairs the
            ''' two or puts them into an array.
            ''' </summary>
            Public asb As String
        End Class
#End Region

    End Class

#End Region


End Class
