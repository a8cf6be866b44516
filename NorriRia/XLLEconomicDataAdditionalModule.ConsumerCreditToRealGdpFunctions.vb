Imports AddinExpress.MSO
Imports NorriRia.Common
Imports NorriRia.Common.NorriRia.Common.Analytics

Partial Public Class XLLEconomicDataAdditionalModule
    Inherits ADXXLLAdditionalModule
    Friend Partial Class XLLContainer


        ''' <summary>
        ''' Every wrapper in this class follows the same pattern. Add-in Express exposes the Public
        ''' Shared methods of an XLL module's XLLContainer to the worksheet, so each wrapper must
        ''' stay Public Shared to be callable from a cell. Both arguments are optional text, and an
        ''' omitted one arrives as an empty string rather than Nothing for VB callers. The wrapper
        ''' does not check either argument, so blank or malformed text reaches the factory member
        ''' unchanged and in the same order.
        ''' </summary>
        Public Shared Function ConsumerCreditOutstanding(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            ' The factory call sits inside a lambda rather than running here. The
            ' EconomicDataRequestsFactory instance comes from whoever invokes the lambda, and
            ' CallRequest decides when, or whether, that happens. The lambda captures arg1 and
            ' arg2, which are never reassigned, so it sees the cell's values whenever it runs.
            ' Whatever CallRequest returns is handed back as is, with no conversion or error
            ' handling added here. The string is the method's own name. Every wrapper keeps three
            ' names character for character the same: the method, the factory member and this
            ' label. A new indicator should be added the same way.
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.ConsumerCreditOutstanding(arg1, arg2), "ConsumerCreditOutstanding")
        End Function

        ''' <summary>
        ''' From here on, each wrapper differs only in the factory member it calls and the label it
        ''' passes. The rules noted on ConsumerCreditOutstanding apply to each of them.
        ''' </summary>
        Public Shared Function ConsumerPriceindex(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.ConsumerPriceindex(arg1, arg2), "ConsumerPriceindex")
        End Function

        ''' <summary>
        ''' No fields are declared in this file and no wrapper keeps anything between calls, so two
        ''' cells using this wrapper at once share nothing here.
        ''' </summary>
        Public Shared Function ConsumerPriceindexEnergy(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            ' Because x is typed as EconomicData.EconomicDataRequestsFactory, the member named
            ' after x. is checked when the project builds, and a member that does not exist stops
            ' the build. The label string is not checked that way and compiles whatever it holds.
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.ConsumerPriceindexEnergy(arg1, arg2), "ConsumerPriceindexEnergy")
        End Function

        Public Shared Function ConsumerPriceindexWithoutFoodEnergy(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            ' This is one of the longest names in the file, and the label is where a slip is most
            ' likely, since only a reader compares the string with the method name. Copying the
            ' method name into the label is less error-prone than retyping it.
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.ConsumerPriceindexWithoutFoodEnergy(arg1, arg2), "ConsumerPriceindexWithoutFoodEnergy")
        End Function

        Public Shared Function ConsumerPriceindexFood(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            ' For a call written as ConsumerPriceindexFood("a"), arg1 is "a" and arg2 takes its ""
            ' default. The lambda then forwards exactly that pair.
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.ConsumerPriceindexFood(arg1, arg2), "ConsumerPriceindexFood")
        End Function

        Public Shared Function CorporateBondIndexAA(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            ' The AA suffix is all that separates this call from the BBB wrapper below. If the
            ' suffix is changed in the member but not in the label, or the other way round, the
            ' code still compiles. The label would then name a different member from the one the
            ' lambda calls.
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.CorporateBondIndexAA(arg1, arg2), "CorporateBondIndexAA")
        End Function

        Public Shared Function CorporateBondIndexBBB(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.CorporateBondIndexBBB(arg1, arg2), "CorporateBondIndexBBB")
        End Function

        Public Shared Function BondYieldAAA(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            ' BondYieldAAA and BondYieldBAA differ by one letter in each of the three places. A
            ' copied wrapper needs that letter changed in the method name, the member call and the
            ' label alike.
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.BondYieldAAA(arg1, arg2), "BondYieldAAA")
        End Function

        Public Shared Function BondYieldBAA(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            ' Each call builds a new lambda that holds this call's own arg1 and arg2. A lambda
            ' kept by CallRequest from one call is not changed by a later call with other text.
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.BondYieldBAA(arg1, arg2), "BondYieldBAA")
        End Function

        Public Shared Function CorporateProfits(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            ' The Object return type lets this wrapper hand back whatever CallRequest yields, with
            ' no cast written in this file.
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.CorporateProfits(arg1, arg2), "CorporateProfits")
        End Function

        Public Shared Function CrudeOilPrice(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            ' Text is neither trimmed nor parsed here, so "5" and " 5" with a leading space reach
            ' the factory as two different strings.
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.CrudeOilPrice(arg1, arg2), "CrudeOilPrice")
        End Function

        Public Shared Function CurrencyInCirculation(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.CurrencyInCirculation(arg1, arg2), "CurrencyInCirculation")
        End Function

        Public Shared Function DJIA(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            ' Visual Basic binds identifiers without regard to case, so x.djia would still compile
            ' against DJIA. The label string keeps the case it is typed in, so its capitals have
            ' to be matched to the method by hand.
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.DJIA(arg1, arg2), "DJIA")
        End Function

        Public Shared Function EmployeesGoodsProducing(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.EmployeesGoodsProducing(arg1, arg2), "EmployeesGoodsProducing")
        End Function

        Public Shared Function EmployeesGovernment(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.EmployeesGovernment(arg1, arg2), "EmployeesGovernment")
        End Function

        Public Shared Function EmployeesNonfarm(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            ' EmployeesNonfarm is one of five Employees wrappers, and each calls its own factory
            ' member. Adding or removing one of them leaves the other four as they are.
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.EmployeesNonfarm(arg1, arg2), "EmployeesNonfarm")
        End Function

        Public Shared Function EmployeesPrivate(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.EmployeesPrivate(arg1, arg2), "EmployeesPrivate")
        End Function

        Public Shared Function EmployeesServiceProviding(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.EmployeesServiceProviding(arg1, arg2), "EmployeesServiceProviding")
        End Function

        Public Shared Function FederalDebt(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            ' FederalDebt opens a run of Federal wrappers that share a prefix and nothing else.
            ' Each has its own lambda and label, so a change to one does not reach the others.
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.FederalDebt(arg1, arg2), "FederalDebt")
        End Function

        Public Shared Function FederalFundsRate(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.FederalFundsRate(arg1, arg2), "FederalFundsRate")
        End Function

        Public Shared Function FederalOutlays(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.FederalOutlays(arg1, arg2), "FederalOutlays")
        End Function

        Public Shared Function FederalReceipts(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.FederalReceipts(arg1, arg2), "FederalReceipts")
        End Function

        Public Shared Function FederalSurplusOrDeficit(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            ' FederalSurplusOrDeficit is named as one word in all three places, and the label
            ' keeps the capitals of Or and Deficit.
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.FederalSurplusOrDeficit(arg1, arg2), "FederalSurplusOrDeficit")
        End Function

        Public Shared Function GasolinePrice(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.GasolinePrice(arg1, arg2), "GasolinePrice")
        End Function

        Public Shared Function GDPPriceDeflator(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.GDPPriceDeflator(arg1, arg2), "GDPPriceDeflator")
        End Function

        Public Shared Function Hires(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            ' Hires takes the same pair of optional strings as every other wrapper, even though
            ' its name gives no sign of what the two arguments mean. The meaning of the arguments
            ' is left entirely to the factory member.
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.Hires(arg1, arg2), "Hires")
        End Function

        Public Shared Function HousePriceIndex(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.HousePriceIndex(arg1, arg2), "HousePriceIndex")
        End Function

        Public Shared Function HousePriceIndex20city(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            ' An identifier can contain digits as long as it does not start with one, so
            ' HousePriceIndex20city is a valid name for the method and the member. The label
            ' repeats the digits and the lowercase c exactly.
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.HousePriceIndex20city(arg1, arg2), "HousePriceIndex20city")
        End Function

        Public Shared Function IndustrialProduction(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.IndustrialProduction(arg1, arg2), "IndustrialProduction")
        End Function

        ''' <summary>
        ''' The label repeats the method and factory member name exactly as written, InitialCliams
        ''' included. Keep all three in step if any one of them is renamed.
        ''' </summary>
        Public Shared Function InitialCliams(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.InitialCliams(arg1, arg2), "InitialCliams")
        End Function

        Public Shared Function Inventories(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.Inventories(arg1, arg2), "Inventories")
        End Function

        Public Shared Function YenToUSdollar(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            ' The mixed case in USdollar, with a capital U and S followed by a lowercase d, is
            ' written the same way in the method, the member and the label.
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.YenToUSdollar(arg1, arg2), "YenToUSdollar")
        End Function

        Public Shared Function JobOpenings(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.JobOpenings(arg1, arg2), "JobOpenings")
        End Function

        Public Shared Function LaborForce(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.LaborForce(arg1, arg2), "LaborForce")
        End Function

        Public Shared Function LaborForceParticipationRate(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.LaborForceParticipationRate(arg1, arg2), "LaborForceParticipationRate")
        End Function

        Public Shared Function LayoffsDischarges(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            ' LayoffsDischarges keeps its compound name unchanged in the label, with no separator
            ' added between the two words.
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.LayoffsDischarges(arg1, arg2), "LayoffsDischarges")
        End Function

        Public Shared Function ManufactureOrdersDurables(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.ManufactureOrdersDurables(arg1, arg2), "ManufactureOrdersDurables")
        End Function

        Public Shared Function ManufactureOrdersNondefenseCapitalGoods(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            ' Like the other very long names, this one is passed to CallRequest in full. Nothing
            ' in this file shortens or maps the label.
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.ManufactureOrdersNondefenseCapitalGoods(arg1, arg2), "ManufactureOrdersNondefenseCapitalGoods")
        End Function

        Public Shared Function MonetaryBase(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.MonetaryBase(arg1, arg2), "MonetaryBase")
        End Function

        Public Shared Function MoneySupplyM1(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            ' MoneySupplyM1 and MoneySupplyM2 differ only in the last character. When one is
            ' copied to make the other, that digit has to change in the member call as well as in
            ' the label.
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.MoneySupplyM1(arg1, arg2), "MoneySupplyM1")
        End Function

        Public Shared Function MoneySupplyM2(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.MoneySupplyM2(arg1, arg2), "MoneySupplyM2")
        End Function

        Public Shared Function MortgageRate15y(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            ' The 15y and 30y mortgage wrappers also differ only in their trailing characters. The
            ' same care applies to the digits in the member and the label.
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.MortgageRate15y(arg1, arg2), "MortgageRate15y")
        End Function

        Public Shared Function MortgageRate30y(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.MortgageRate30y(arg1, arg2), "MortgageRate30y")
        End Function

        Public Shared Function NaturalGasPrice(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.NaturalGasPrice(arg1, arg2), "NaturalGasPrice")
        End Function

        Public Shared Function HousingStarts(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            ' This wrapper sits out of the alphabetical run around it, but that does not change
            ' how it is called. Members of a class are found by name, not by their position in the
            ' file.
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.HousingStarts(arg1, arg2), "HousingStarts")
        End Function

        Public Shared Function PersonalSavingsRate(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.PersonalSavingsRate(arg1, arg2), "PersonalSavingsRate")
        End Function

        Public Shared Function Population(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.Population(arg1, arg2), "Population")
        End Function

        Public Shared Function ProducerPriceIndexCrudeGoods(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.ProducerPriceIndexCrudeGoods(arg1, arg2), "ProducerPriceIndexCrudeGoods")
        End Function

        Public Shared Function ProducerPriceIndexFinalDemand(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.ProducerPriceIndexFinalDemand(arg1, arg2), "ProducerPriceIndexFinalDemand")
        End Function

        Public Shared Function ProducerPriceIndexFinalDemandWithoutFoodEnergy(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            ' Each WithoutFoodEnergy member here has a matching base member in its own wrapper.
            ' The two are separate calls, and neither wrapper depends on the other.
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.ProducerPriceIndexFinalDemandWithoutFoodEnergy(arg1, arg2), "ProducerPriceIndexFinalDemandWithoutFoodEnergy")
        End Function

        Public Shared Function ProducerPriceIndexFinishedGoods(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.ProducerPriceIndexFinishedGoods(arg1, arg2), "ProducerPriceIndexFinishedGoods")
        End Function

        Public Shared Function ProducerPriceIndexFinishedGoodsWithoutFoodEnergy(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            ' The label for this wrapper is the longest string in the file, and it has to stay
            ' identical to the method name, including the capital W, F and E.
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.ProducerPriceIndexFinishedGoodsWithoutFoodEnergy(arg1, arg2), "ProducerPriceIndexFinishedGoodsWithoutFoodEnergy")
        End Function

        Public Shared Function ProducerPriceIndexMaterial(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.ProducerPriceIndexMaterial(arg1, arg2), "ProducerPriceIndexMaterial")
        End Function

        Public Shared Function Quits(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            ' Quits is a single-word name that matches its factory member. Its one-line body is
            ' the same as every other wrapper's apart from the member and label.
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.Quits(arg1, arg2), "Quits")
        End Function

        Public Shared Function RealExports(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.RealExports(arg1, arg2), "RealExports")
        End Function

        Public Shared Function RealGovtExpenditure(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            ' Govt stays abbreviated in the method, the member and the label alike. If any of the
            ' three is spelled out, the label no longer matches the method name.
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.RealGovtExpenditure(arg1, arg2), "RealGovtExpenditure")
        End Function

        ''' <summary>
        ''' To add an indicator, copy one of these wrappers. Give the method, the factory member and
        ''' the label the same name, and keep both optional String arguments so the call shape stays
        ''' the same as the rest.
        ''' </summary>
        Public Shared Function RealGDP(Optional arg1 As String = "", Optional arg2 As String = "") As Object
            ' RealGDP is the last wrapper before XLLContainer closes. A new wrapper has to go
            ' inside that nested class, before its End Class, to become a member of the container
            ' alongside the others.
            Return CallRequest(Function(x As EconomicData.EconomicDataRequestsFactory) x.RealGDP(arg1, arg2), "RealGDP")
        End Function

    End Class
    
End Class
