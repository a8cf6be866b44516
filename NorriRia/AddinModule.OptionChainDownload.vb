' Handles option-chain ribbon clicks and shapes option quote data into tables. A click checks the
' licence and requires exactly one symbol. If the quote service is inactive, it calls the web
' endpoint; otherwise it writes a worksheet formula next to the active cell. The table path pads a
' quote table with the columns it expects and splits its rows into call and put lists. It joins
' those lists on expiry and strike and turns the joined records back into a DataTable by
' reflection. The remaining subs pass fixed name/value parameter pairs to the quote service.
Option Strict Off
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports System.Reflection
Imports System.Collections.Generic
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports System.Collections
Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports NorriRia.Common.Interfaces
Imports ddfplus
Imports LogicNP.CryptoLicensing
Imports AddinExpress.RTD
Imports <xmlns:ns="urn:schemas-microsoft-com:office:excel">
Imports System.Data.OleDb
Imports System.Net.Http.Headers
Imports NorriRia.Common
Imports SXL = Microsoft.Office.Interop.Excel
Imports System.Data
Imports System.Web.UI
Partial Public Class AddinModule
	Inherits ADXAddinModule

    ''' <summary>
    ''' Shared handler for three ribbon split buttons. The licence and symbol-count checks exit
    ''' before any Excel state is touched. Only after both pass is DisplayAlerts saved and turned
    ''' off, so the early exits have nothing to restore.
    ''' </summary>
    Private Sub AdxRibbonSplitButton28_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles SplitBtnGetOptionChains.OnClick, AdxRibbonSplitButton28.OnClick, AdxRibbonSplitButton38.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) Then
            MsgBox(msg, vbSystemModal, "NorriRia")
            Exit Sub
        End If

        Dim dupevalue As Boolean = False
        ' The cleaned list is counted once here, and the web branch cleans it again when it builds
        ' the URL. The checks below accept only a count of exactly one.
        Dim nooflist As Integer = NumberOfUniqueSymbols(CleanListOfStocks(), "+")


        If (nooflist > 1) Then
            MsgBox("Only one stock at a time", vbOKOnly)
            Exit Sub
        End If

        If (nooflist = 0) Then
            MsgBox("No stocks To Call", vbOKOnly)
            Exit Sub
        End If

        ' The original DisplayAlerts value is kept so the Finally block can put it back. Finally
        ' also runs on the Exit Sub in the web branch, so alerts are restored on every path that
        ' gets past the checks.
        Dim hold = ExcelApp.DisplayAlerts
        ExcelApp.DisplayAlerts = False
        Try

        If (QuoteMedia.IsActive = False) Then
            Try
                ' When the quote service is inactive, the request goes to the web endpoint
                ' instead. Any failure there is shown to the user in a message box.
                get_url_value1(mainurlforapisetting + "OptionPricing/" + CleanListOfStocks(), True, "")
            Catch ex As Exception
                MsgBox(ex.Message, vbOKOnly)

            End Try
            ' This Exit Sub leaves from inside the outer Try, so the Finally block still restores
            ' DisplayAlerts.
            Exit Sub
        Else


            Try
                Dim mystring As String
                ' With Option Strict Off, the cell's Value is assigned to a String late-bound. An
                ' empty cell gives Nothing, and concatenating Nothing yields an empty string, so
                ' the formula becomes qm_getOptionChain("").
                mystring = ExcelApp.ActiveCell.Value
                ' Moving the selection one row down and one column right changes which cell
                ' ActiveCell refers to. The formula therefore lands diagonally below the symbol; a
                ' symbol in B2 puts the formula in C3.
                ExcelApp.ActiveCell.Offset(1, 1).Select()
                ' Chr(34) wraps the symbol in double quotes, so the cell text is passed to the
                ' worksheet function as a string literal rather than a reference.
                ExcelApp.ActiveCell.FormulaR1C1 = "=qm_getOptionChain(" & Chr(34) & mystring & Chr(34) & ")"
            Catch ex As Exception
                MsgBox(ex.Message, vbOKOnly)

            End Try
        End If
        Finally
            ' The restore is wrapped separately so that a failure to reset DisplayAlerts cannot
            ' replace an exception already leaving the method.
            Try
                ExcelApp.DisplayAlerts = hold
            Catch x As Exception

            End Try
        End Try


    End Sub

    ''' <summary>
    ''' Same flow as the split-button handler above, wired to three other ribbon buttons. Any change
    ''' to the checks or the formula text must be made in both handlers.
    ''' </summary>
    Private Sub AdxRibbonButton11_OnClick_2(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton11.OnClick, AdxRibbonBtbOptionChainAll.OnClick, AdxRibbonButton208.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) Then
            MsgBox(msg, vbSystemModal, "NorriRia")
            Exit Sub
        End If

        Dim dupevalue As Boolean = False
        Dim nooflist As Integer = NumberOfUniqueSymbols(CleanListOfStocks(), "+")


        If (nooflist > 1) Then
            MsgBox("Only one stock at a time", vbOKOnly)
            Exit Sub
        End If

        If (nooflist = 0) Then
            MsgBox("No stocks To Call", vbOKOnly)
            Exit Sub
        End If

        Dim hold = ExcelApp.DisplayAlerts
        ExcelApp.DisplayAlerts = False
        Try

        If (QuoteMedia.IsActive = False) Then
            Try
                get_url_value1(mainurlforapisetting + "OptionPricing/" + CleanListOfStocks(), True, "")
            Catch ex As Exception
                MsgBox(ex.Message, vbOKOnly)

            End Try
            Exit Sub
        Else


            Try
                Dim mystring As String
                mystring = ExcelApp.ActiveCell.Value
                ExcelApp.ActiveCell.Offset(1, 1).Select()
                ExcelApp.ActiveCell.FormulaR1C1 = "=qm_getOptionChain(" & Chr(34) & mystring & Chr(34) & ")"
            Catch ex As Exception
                MsgBox(ex.Message, vbOKOnly)

            End Try
        End If
        Finally
            Try
                ExcelApp.DisplayAlerts = hold
            Catch x As Exception

            End Try
        End Try


    End Sub

    ''' <summary>
    ''' Fetches the option quotes for one symbol and returns one row per strike and expiry, with
    ''' call fields and put fields side by side. Any exception is shown in a message box, and the
    ''' caller gets an empty DataTable with no columns rather than an error.
    ''' </summary>
    Public Function getFormattedOptionChain(ByVal Symbol As String) As DataTable
        Try

            Dim mydatatable As New DataTable()

            ' The array alternates parameter names and values, ending with a Nothing element.
            ' Money is set to All and expired contracts are excluded.
            Dim paramlist() As String = New String() {"symbol", Symbol, "greeks", "True", "inclExpired", "False", "money", "All", Nothing}
            mydatatable = QuoteMedia.GetList("getOptionQuotes", paramlist)

            Dim mydatatable1 As Object
            ' The returned table is padded so that every column SeparateListByOptionType reads
            ' exists. Without this, a response lacking a column would make Field throw.
            mydatatable1 = checkIscolumnExists(mydatatable)

            Dim CallList As List(Of Quotes)
            CallList = SeparateListByOptionType(mydatatable1, "Call")

            Dim PutList As List(Of Quotes)
            PutList = SeparateListByOptionType(mydatatable1, "Put")

            Dim CallAndPutList As List(Of QuotesList)

            ' This is an inner join on the composite key (ExpiryDate, Strike). A call with no put
            ' at the same expiry and strike is dropped. If several puts match one call, that call
            ' appears once per matching put. Put fields carry the P suffix, and ExpiryDate is
            ' taken from the call.
            CallAndPutList = (From c In CallList Join f In PutList On f.ExpiryDate Equals c.ExpiryDate And f.Strike Equals c.Strike Select New QuotesList With {.Symbol = c.Symbol, .Last = c.Last, .Change = c.Change, .Vol = c.Vol, .Bid = c.Bid, .Ask = c.Ask, .OpenInt = c.OpenInt, .ContractHigh = c.ContractHigh, .ContractLow = c.ContractLow, .Delta = c.Delta, .Gamma = c.Gamma, .Theta = c.Theta, .Rho = c.Rho, .Vega = c.Vega, .ImpliedVolatality = c.ImpliedVolatality, .Strike = c.Strike, .SymbolP = f.Symbol, .LastP = f.Last, .ChangeP = f.Change, .VolP = f.Vol, .BidP = f.Bid, .AskP = f.Ask, .OpenIntP = f.OpenInt, .ContractHighP = f.ContractHigh, .ContractLowP = f.ContractLow, .DeltaP = f.Delta, .GammaP = f.Gamma, .ThetaP = f.Theta, .RhoP = f.Rho, .VegaP = f.Vega, .ImpliedVolatalityP = f.ImpliedVolatality, .ExpiryDate = c.ExpiryDate}).ToList()


            ' Get a DataTable from the List.
            Return ToDataTable(CallAndPutList)

        Catch ex As Exception
            MsgBox(ex.Message, vbOKOnly)
            Return New DataTable
        End Try

    End Function

    ''' <summary>
    ''' Does the same join as getFormattedOptionChain on a table the caller already has, without
    ''' fetching anything. The ByRef table is padded in place, so the caller's table gains any
    ''' missing columns.
    ''' </summary>
    Public Function formatOptionChain(ByRef mydatatable As DataTable) As DataTable
        Try

            Dim mydatatable1 As Object
            mydatatable1 = checkIscolumnExists(mydatatable)

            Dim CallList As List(Of Quotes)
            CallList = SeparateListByOptionType(mydatatable1, "Call")

            Dim PutList As List(Of Quotes)
            ' An enum's ToString returns its member name, so this filters on the text "Put". It
            ' matches the literal "Call" used for the other side.
            PutList = SeparateListByOptionType(mydatatable1, CallPutType.Put.ToString)

            Dim CallAndPutList As List(Of QuotesList)

            CallAndPutList = (From c In CallList Join f In PutList On f.ExpiryDate Equals c.ExpiryDate And f.Strike Equals c.Strike Select New QuotesList With {.Symbol = c.Symbol, .Last = c.Last, .Change = c.Change, .Vol = c.Vol, .Bid = c.Bid, .Ask = c.Ask, .OpenInt = c.OpenInt, .ContractHigh = c.ContractHigh, .ContractLow = c.ContractLow, .Delta = c.Delta, .Gamma = c.Gamma, .Theta = c.Theta, .Rho = c.Rho, .Vega = c.Vega, .ImpliedVolatality = c.ImpliedVolatality, .Strike = c.Strike, .SymbolP = f.Symbol, .LastP = f.Last, .ChangeP = f.Change, .VolP = f.Vol, .BidP = f.Bid, .AskP = f.Ask, .OpenIntP = f.OpenInt, .ContractHighP = f.ContractHigh, .ContractLowP = f.ContractLow, .DeltaP = f.Delta, .GammaP = f.Gamma, .ThetaP = f.Theta, .RhoP = f.Rho, .VegaP = f.Vega, .ImpliedVolatalityP = f.ImpliedVolatality, .ExpiryDate = c.ExpiryDate}).ToList()


            ' Get a DataTable from the List.
            Return ToDataTable(CallAndPutList)

        Catch ex As Exception
            MsgBox(ex.Message, vbOKOnly)
            Return New DataTable
        End Try

    End Function

    ''' <summary>
    ''' Adds each expected column that is missing, as an untyped DataColumn, which defaults to
    ''' String. Rows that already exist hold DBNull in the new columns, and Field reads that as
    ''' Nothing. The same table instance is returned, as Object.
    ''' </summary>
    Public Function checkIscolumnExists(ByRef CmTable As DataTable) As Object

        ' The loop runs Columns.Count + 1 times, at least once even for a table with no columns.
        ' Only the first pass can add anything, because every check is guarded by Contains.
        For i As Integer = 0 To CmTable.Columns.Count

            If (Not CmTable.Columns.Contains("symbolstring")) Then
                CmTable.Columns.Add(New DataColumn("symbolstring"))
            End If
            If (Not CmTable.Columns.Contains("last")) Then
                CmTable.Columns.Add(New DataColumn("last"))
            End If
            If (Not CmTable.Columns.Contains("change")) Then
                CmTable.Columns.Add(New DataColumn("change"))
            End If
            If (Not CmTable.Columns.Contains("contractvolume")) Then
                CmTable.Columns.Add(New DataColumn("contractvolume"))
            End If
            If (Not CmTable.Columns.Contains("bid")) Then
                CmTable.Columns.Add(New DataColumn("bid"))
            End If
            If (Not CmTable.Columns.Contains("ask")) Then
                CmTable.Columns.Add(New DataColumn("ask"))
            End If
            If (Not CmTable.Columns.Contains("openinterest")) Then
                CmTable.Columns.Add(New DataColumn("openinterest"))
            End If
            If (Not CmTable.Columns.Contains("contracthigh")) Then
                CmTable.Columns.Add(New DataColumn("contracthigh"))
            End If
            If (Not CmTable.Columns.Contains("contractlow")) Then
                CmTable.Columns.Add(New DataColumn("contractlow"))
            End If
            If (Not CmTable.Columns.Contains("delta")) Then
                CmTable.Columns.Add(New DataColumn("delta"))
            End If
            If (Not CmTable.Columns.Contains("gamma")) Then
                CmTable.Columns.Add(New DataColumn("gamma"))
            End If
            If (Not CmTable.Columns.Contains("theta")) Then
                CmTable.Columns.Add(New DataColumn("theta"))
            End If
            If (Not CmTable.Columns.Contains("rho")) Then
                CmTable.Columns.Add(New DataColumn("rho"))
            End If
            If (Not CmTable.Columns.Contains("vega")) Then
                CmTable.Columns.Add(New DataColumn("vega"))
            End If
            If (Not CmTable.Columns.Contains("impvol")) Then
                CmTable.Columns.Add(New DataColumn("impvol"))
            End If
            If (Not CmTable.Columns.Contains("strike")) Then
                CmTable.Columns.Add(New DataColumn("strike"))
            End If
            If (Not CmTable.Columns.Contains("callput")) Then
                CmTable.Columns.Add(New DataColumn("callput"))
            End If
            If (Not CmTable.Columns.Contains("expirydate")) Then
                CmTable.Columns.Add(New DataColumn("expirydate"))
            End If

        Next

        Return CmTable

    End Function

    ''' <summary>
    ''' Projects every row into a Quotes object and only then filters on the callput text. The
    ''' filter is an exact string comparison, so a row whose callput is Nothing or spelled
    ''' differently is in neither list. Numeric fields are read as Nullable(Of Double), so DBNull
    ''' becomes Nothing, while a stored value of another type makes Field throw.
    ''' </summary>
    Public Shared Function SeparateListByOptionType(mydatatable As DataTable, CallPutType As String) As List(Of Quotes)

        Dim calllist As List(Of Quotes) = (From calldata As DataRow In mydatatable.AsEnumerable() _
                                           Select New Quotes With {.Symbol = calldata.Field(Of String)("symbolstring"), _
                                       .Last = calldata.Field(Of Nullable(Of Double))("last"), _
                                       .Change = calldata.Field(Of Nullable(Of Double))("change"), _
                                       .Vol = calldata.Field(Of Nullable(Of Double))("contractvolume"), _
                                       .Bid = calldata.Field(Of Nullable(Of Double))("bid"), _
                                       .Ask = calldata.Field(Of Nullable(Of Double))("ask"), _
                                       .OpenInt = calldata.Field(Of Nullable(Of Double))("openinterest"), _
                                       .ContractHigh = calldata.Field(Of Nullable(Of Double))("contracthigh"), _
                                       .ContractLow = calldata.Field(Of Nullable(Of Double))("contractlow"), _
                                       .Delta = calldata.Field(Of Nullable(Of Double))("delta"), _
                                       .Gamma = calldata.Field(Of Nullable(Of Double))("gamma"), _
                                       .Theta = calldata.Field(Of Nullable(Of Double))("theta"), _
                                       .Rho = calldata.Field(Of Nullable(Of Double))("rho"), _
                                       .Vega = calldata.Field(Of Nullable(Of Double))("vega"), _
                                       .ImpliedVolatality = calldata.Field(Of Nullable(Of Double))("impvol"), _
                                       .Strike = calldata.Field(Of Nullable(Of Double))("strike"), _
                                       .CallPut = calldata.Field(Of String)("callput"), _
                                       .ExpiryDate = calldata.Field(Of String)("expirydate")
                        }).Where(Function(p) p.CallPut = CallPutType).ToList()

        Return calllist

    End Function

    ''' <summary>
    ''' Builds one column per public property of T, in TypeDescriptor order, then one row per item.
    ''' Nullable property types are unwrapped so the column accepts the plain type; a Nullable(Of
    ''' Double) property gives a Double column. A property value of Nothing is stored as DBNull.
    ''' </summary>
    Public Shared Function ToDataTable(Of T)(data As IList(Of T)) As DataTable
        Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(GetType(T))
        Dim table As DataTable = New DataTable()

        For Each prop As PropertyDescriptor In props
            table.Columns.Add(prop.Name, If(Nullable.GetUnderlyingType(prop.PropertyType), prop.PropertyType))
        Next

        For Each item As T In data
            Dim row As DataRow = table.NewRow()

            For Each prop As PropertyDescriptor In props
                ' If() with two arguments returns DBNull.Value only when GetValue returns Nothing.
                ' DataRow does not accept Nothing for a typed column.
                row(prop.Name) = If(prop.GetValue(item), DBNull.Value)
            Next

            table.Rows.Add(row)
        Next

        Return table
    End Function


    ''' <summary>
    ''' Like ToDataTable, but it also handles lists of value types or strings by putting them in a
    ''' single column. For example, a List(Of Integer) holding 3 and 5 gives one Integer column
    ''' named Values with two rows.
    ''' </summary>
    Public Shared Function ListToDataTable(Of T)(data As IList(Of T), Optional ColNameForSingleList As String = "Values") As DataTable
        Dim table As DataTable = New DataTable()

        ' An empty column name falls back to the same default as an omitted argument.
        If (ColNameForSingleList = "") Then ColNameForSingleList = "Values"

        'check if the list is of primitive type(int, string etc)

        If (GetType(T).IsValueType OrElse GetType(T).Equals(GetType(String))) Then

            ' The column type is T itself. For a Nullable(Of Integer) list this is the Nullable
            ' type, which a DataColumn cannot use.
            Dim column As DataColumn = New DataColumn(ColNameForSingleList, GetType(T))
            table.Columns.Add(column)

            For Each item As T In data
                Dim row As DataRow = table.NewRow()

                row(0) = item

                table.Rows.Add(row)
            Next
        Else

            Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(GetType(T))

            For Each prop As PropertyDescriptor In props
                table.Columns.Add(prop.Name, If(Nullable.GetUnderlyingType(prop.PropertyType), prop.PropertyType))
            Next


            For Each item As T In data
                Dim row As DataRow = table.NewRow()

                For Each prop As PropertyDescriptor In props
                    ' Unlike ToDataTable, a property getter that throws does not stop the
                    ' conversion. That one cell becomes DBNull and the row is still added.
                    Try
                        row(prop.Name) = If(prop.GetValue(item), DBNull.Value)
                    Catch ex As Exception
                        row(prop.Name) = DBNull.Value
                    End Try
                Next

                table.Rows.Add(row)
            Next
        End If

        Return table


    End Function

    ''' <summary>
    ''' Thin wrappers that forward directly to the quote service's streaming stop and start calls.
    ''' </summary>
    Public Sub StreamingOff()
        QuoteMedia.StopStreaming()
    End Sub

    Public Sub StreamingOn()
        QuoteMedia.StartStreaming()
    End Sub


    ''' <summary>
    ''' Each QM_ sub passes the request name and then alternating parameter names and values to
    ''' RequestListVBA. Each one discards the returned string, so nothing is written to a cell or
    ''' returned to the caller. This one asks for the full chain with greeks, Money set to All, and
    ''' expired contracts excluded, the same set getFormattedOptionChain uses.
    ''' </summary>
    Sub QM_GetOptionChain(ByVal Symbol As String)
        Dim result As String = QuoteMedia.RequestListVBA("getOptionQuotes", "symbol", Symbol, "greeks", "True", "money", "All", "inclExpired", "False")
    End Sub

    Sub QM_GetHistory(ByVal Symbol As String)
        Dim result As String = QuoteMedia.RequestListVBA("getHistory", "symbol", Symbol)
    End Sub

    Sub QM_GetOptionChainAtTheMoney(ByVal Symbol As String)
        ' Same request as QM_GetOptionChain except the money value, which is At here and In or Out
        ' in the next two subs.
        Dim result As String = QuoteMedia.RequestListVBA("getOptionQuotes", "symbol", Symbol, "greeks", "True", "money", "At", "inclExpired", "False")
    End Sub

    Sub QM_GetOptionChainInTheMoney(ByVal Symbol As String)
        Dim result As String = QuoteMedia.RequestListVBA("getOptionQuotes", "symbol", Symbol, "greeks", "True", "money", "In", "inclExpired", "False")
    End Sub

    Sub QM_GetOptionChainOutOfTheMoney(ByVal Symbol As String)
        Dim result As String = QuoteMedia.RequestListVBA("getOptionQuotes", "symbol", Symbol, "greeks", "True", "money", "Out", "inclExpired", "False")
    End Sub

    Sub QM_GetOptionChainMonthlies(ByVal Symbol As String)
        ' These expiry-filtered requests send an expire value instead of the money and inclExpired
        ' pairs.
        Dim result As String = QuoteMedia.RequestListVBA("getOptionQuotes", "symbol", Symbol, "greeks", "True", "expire", "STAN")
    End Sub

    Sub QM_GetOptionChainWeeklies(ByVal Symbol As String)
        Dim result As String = QuoteMedia.RequestListVBA("getOptionQuotes", "symbol", Symbol, "greeks", "True", "expire", "WEEK")
    End Sub

    Sub QM_GetOptionChainQuarterlies(ByVal Symbol As String)
        Dim result As String = QuoteMedia.RequestListVBA("getOptionQuotes", "symbol", Symbol, "greeks", "True", "expire", "QUART")
    End Sub

    Sub QM_GetOptionChainNearTerm(ByVal Symbol As String)
        Dim result As String = QuoteMedia.RequestListVBA("getOptionQuotes", "symbol", Symbol, "greeks", "True", "expire", "NT")
    End Sub

    Sub QM_GetOptionChainActive(ByVal Symbol As String)
        ' Adds an inclZeroVol pair and sends No for inclExpired, where the other subs send False.
        Dim result As String = QuoteMedia.RequestListVBA("getOptionQuotes", "symbol", Symbol, "greeks", "True", "inclExpired", "No", "inclZeroVol", "False")
    End Sub

    Sub QM_GetOptionChainStructured(ByVal Symbol As String)
        ' Same parameters as QM_GetOptionChain plus structured set to True.
        Dim result As String = QuoteMedia.RequestListVBA("getOptionQuotes", "symbol", Symbol, "greeks", "True", "inclExpired", "False", "money", "All", "structured", "True")
    End Sub

    Sub QM_GetRecentOptionStats(ByVal Symbol As String)
        Dim result As String = QuoteMedia.RequestListVBA("getRecentOptionStats", "symbol", Symbol)
    End Sub

    Sub QM_GetOptionMarketStats(ByVal Symbol As String)
        Dim result As String = QuoteMedia.RequestListVBA("getOptionMarketStats", "symbol", Symbol)
    End Sub

    Sub QM_GetOptionQuotesAndGreeks(ByVal Symbol As String)
        Dim result As String = QuoteMedia.RequestListVBA("getOptionQuotes", "symbol", Symbol, "greeks", "True")
    End Sub

    Sub QM_GetIntradayDataFiveMinutes(ByVal Symbol As String)
        ' The getIntervals subs differ only in the interval value: 1, 5, 15, 60 or 240.
        Dim result As String = QuoteMedia.RequestListVBA("getIntervals", "symbol", Symbol, "interval", "5")
    End Sub

    Sub QM_GetIntradayDataOneMinutes(ByVal Symbol As String)
        Dim result As String = QuoteMedia.RequestListVBA("getIntervals", "symbol", Symbol, "interval", "1")
    End Sub

    Sub QM_GetIntradayDataFifteenMinutes(ByVal Symbol As String)
        Dim result As String = QuoteMedia.RequestListVBA("getIntervals", "symbol", Symbol, "interval", "15")
    End Sub

    Sub QM_GetIntradayDataOneHour(ByVal Symbol As String)
        Dim result As String = QuoteMedia.RequestListVBA("getIntervals", "symbol", Symbol, "interval", "60")
    End Sub

    Sub QM_GetIntradayDataFourHour(ByVal Symbol As String)
        Dim result As String = QuoteMedia.RequestListVBA("getIntervals", "symbol", Symbol, "interval", "240")
    End Sub
End Class
