' Registers two worksheet function categories on an XLL additional module and supplies shared
' functions that read live market fields from two RTD servers. Every public function in
' XLLContainer first validates its symbol with ExcelHelper.CheckSymbol and returns "NA" if that
' fails. Otherwise it upper-cases the symbol and hands a fixed field string to CallRtdServer.
' CallRtdServer checks the license, calls Excel's WorksheetFunction.Rtd through the running
' add-in's Excel application, passes the result with the calling cell's address to
' genericitems.DoFormatTicks, and returns it. The tos functions target TOSProgId with the field as
' the first topic and the symbol as the second, while the ib functions target IBProgId with that
' order reversed; failures inside CallRtdServer come back as text rather than as exceptions.
Option Explicit On

Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>
''' COM-visible and derived from the Add-in Express XLL additional module base. The designer region
''' builds its components, and the nested XLLContainer holds the functions that do the work.
''' </summary>
<Global.System.Runtime.InteropServices.ComVisible(true)> Public Class XLLBrokersAdditionalModule
    Inherits AddinExpress.MSO.ADXXLLAdditionalModule

    #Region "Add-in Express Automatic Code"

    ''' <summary>
    ''' Owns both function category components. It is created either in InitializeComponent or
    ''' lazily by GetContainer, and it is disposed as a unit in Dispose, which also releases the two
    ''' categories created on it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Category that groups the tos functions; its display name is assigned in InitializeComponent
    ''' and it lives in the components container, so it is disposed with it.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionCategory_ThinkOrSwim As AddinExpress.MSO.ADXExcelFunctionCategory

    ''' <summary>
    ''' Category that groups the ib functions; like the other category it is created on the
    ''' components container and named in InitializeComponent.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionCategory_InteractiveBrokers As AddinExpress.MSO.ADXExcelFunctionCategory

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub New()
        ' The base constructor must run before InitializeComponent, which creates the container
        ' and categories and assigns ModuleName; any extra setup belongs after that call so those
        ' members already exist.
        MyBase.New

        'Add-in Express Initialization
        InitializeComponent

        'End of Add-in Express Automatic Code

        'Add your own initialization code after the InitializeComponent() call
    End Sub

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally guarantees that the base class is disposed even if disposing the
        ' components container throws.
        Try
            ' Managed components are released only on an explicit Dispose (disposing is True) and
            ' only if the container was ever created; on a finalizer pass they are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>  _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.AdxExcelFunctionCategory_ThinkOrSwim = New AddinExpress.MSO.ADXExcelFunctionCategory(Me.components)
        Me.AdxExcelFunctionCategory_InteractiveBrokers = New AddinExpress.MSO.ADXExcelFunctionCategory(Me.components)
        '
        'AdxExcelFunctionCategory_ThinkOrSwim
        '
        Me.AdxExcelFunctionCategory_ThinkOrSwim.CategoryName = "NorriRia - Think or Swim real-time data"
        '
        'AdxExcelFunctionCategory_InteractiveBrokers
        '
        Me.AdxExcelFunctionCategory_InteractiveBrokers.CategoryName = "NorriRia - InteractiveBrokers real-time data"
        '
        'XLLBrokersAdditionalModule
        '
        Me.ModuleName = "XLLBrokersAdditionalModule"

    End Sub

    ''' <summary>
    ''' Hands the framework the components container, creating an empty one if InitializeComponent
    ''' has not run yet, so a caller never receives Nothing.
    ''' </summary>
    Public Overrides Function GetContainer() As System.ComponentModel.IContainer
        If (Me.components Is Nothing) Then
            Me.components = New System.ComponentModel.Container
        End If
        Return Me.components
    End Function

    #End Region

    'Add-in Express XLL Module
    #Region "Xll Members"

    ''' <summary>
    ''' Holds the shared functions. Every public one funnels into CallRtdServer, so the license
    ''' check, the error-to-text conversion and the tick formatting there apply to all of them; only
    ''' the ProgId, the topic order and the field string vary.
    ''' </summary>
    Friend Class XLLContainer
        ''' <summary>
        ''' ProgId used by every tos function. Those calls put the field name in Topic1 and the
        ''' symbol in Topic2.
        ''' </summary>
        Private Const TOSProgId As String = "tos.rtd"
        ''' <summary>
        ''' ProgId used by every ib function. Those calls put the symbol in Topic1 and the field
        ''' name in Topic2, the opposite order to TOSProgId, so the two servers cannot share one
        ''' call shape.
        ''' </summary>
        Private Const IBProgId As String = "Tws.TwsRtdServerCtrl"

        #Region "Module Members"
        ''' <summary>
        ''' Returns ADXXLLModule.CurrentInstance on each read; nothing is cached in this class, so
        ''' the value is whatever instance is current at that moment.
        ''' </summary>
        Friend Shared ReadOnly Property _Module() As AddinExpress.MSO.ADXXLLModule
            Get
                Return AddinExpress.MSO.ADXXLLModule.CurrentInstance
            End Get
        End Property
        #End Region

        ''' <summary>
        ''' Call an RTD Server
        ''' </summary>
        Private Shared Function CallRtdServer(ByVal progId As String, ByVal arg1 As String, ByVal arg2 As String, _
            Optional ByVal server As String = "", _
            Optional ByVal formatResult As Boolean = True) As Object
            ' Any exception from licensing, the Rtd call or the formatting step is turned into a
            ' returned string, so the cell that called the function shows text instead of an
            ' exception reaching Excel.
            Try
                ' Runs before any server is contacted. If it throws, the matching Catch below
                ' turns the exception into the return value and Rtd is never called.
                Licensing.EnsureLicenseIsValid()

                ' The WorksheetFunction object is fetched from the Excel application held by
                ' AddinModule.CurrentInstance on every call rather than kept in a field.
                Dim excelWorksheetFunction As Excel.WorksheetFunction = _
                    AddinModule.CurrentInstance.ExcelApp.WorksheetFunction
                ' The named arguments map onto Excel's Rtd(ProgID, Server, Topic1, Topic2). Every
                ' caller in this class passes an empty server string, which Excel treats as the
                ' local machine. Topic1 and Topic2 are sent exactly as the callers build them.
                Dim result As Object = excelWorksheetFunction.Rtd(ProgId:=progId, Server:=server, _
                                                                  Topic1:=arg1, Topic2:=arg2)

                ' No caller in this class overrides formatResult, so its default True applies and
                ' the formatting step runs for every function; passing False would return the raw
                ' Rtd value.
                If formatResult Then
                    ' DoFormatTicks receives the address of the cell that invoked the worksheet
                    ' function, obtained from XLLModule1.XLLContainer.GetCallerAddress, together
                    ' with the Rtd result; the same result variable is returned on the next line.
                    genericitems.DoFormatTicks(XLLModule1.XLLContainer.GetCallerAddress(), result)
                End If
                Return result
            Catch ex As System.Runtime.InteropServices.COMException
                ' Every COM failure maps to this one fixed message, so the underlying HRESULT and
                ' its text are not shown in the cell.
                Return "Cannot connect to the RTD server."
            Catch ex As Exception
                ' Any other exception, such as a non-COM one from the license check or from
                ' DoFormatTicks, returns its Message text as the cell value.
                Return ex.Message
            End Try
        End Function

#Region "Think or Swim data"

        ''' <summary>
        ''' Every tos function has this shape. A symbol rejected by ExcelHelper.CheckSymbol yields
        ''' "NA" before the license check or any server call. An accepted one is upper-cased, so
        ''' "abc" and "ABC" request the same topic pair and share one server topic.
        ''' </summary>
        Public Shared Function tosLastPrice(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            ' For input "abc" this calls Rtd with TOSProgId, an empty server, Topic1 "LAST" and
            ' Topic2 "ABC".
            Return CallRtdServer(TOSProgId, "LAST", symbol.ToUpper)
        End Function

        Public Shared Function tosLastSize(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "LAST_SIZE", symbol.ToUpper)
        End Function

        Public Shared Function tosLastX(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            ' The short field strings "LX", "BX" and "AX" used here and below are sent exactly as
            ' written, like every other field string in this region.
            Return CallRtdServer(TOSProgId, "LX", symbol.ToUpper)
        End Function

        Public Shared Function tosChange(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "NET_CHANGE", symbol.ToUpper)
        End Function

        Public Shared Function tosBidPrice(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "BID", symbol.ToUpper)
        End Function

        Public Shared Function tosBidAskSize(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            ' "BA_SIZE" is its own topic, separate from the "BID_SIZE" and "ASK_SIZE" topics
            ' requested by tosBidSize and tosAskSize.
            Return CallRtdServer(TOSProgId, "BA_SIZE", symbol.ToUpper)
        End Function

        Public Shared Function tosBidSize(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "BID_SIZE", symbol.ToUpper)
        End Function

        Public Shared Function tosAskPrice(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "ASK", symbol.ToUpper)
        End Function

        Public Shared Function tosAskSize(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "ASK_SIZE", symbol.ToUpper)
        End Function

        Public Shared Function tosBidX(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "BX", symbol.ToUpper)
        End Function

        Public Shared Function tosAskX(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "AX", symbol.ToUpper)
        End Function

        Public Shared Function tosStrengthMeter(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "STRENGTH_METER", symbol.ToUpper)
        End Function

        Public Shared Function tosMarkChange(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            ' "MARK_CHANGE" and "MARK_PERCENT_CHANGE" (tosMarkChangePercent) are distinct topics,
            ' as are "NET_CHANGE" (tosChange) and "PERCENT_CHANGE" (tosPercentChange).
            Return CallRtdServer(TOSProgId, "MARK_CHANGE", symbol.ToUpper)
        End Function

        Public Shared Function tosImpliedVolatility(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "IMPL_VOL", symbol.ToUpper)
        End Function

        Public Shared Function tosVolume(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "VOLUME", symbol.ToUpper)
        End Function

        Public Shared Function tosHigh(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "HIGH", symbol.ToUpper)
        End Function

        Public Shared Function tosLow(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "LOW", symbol.ToUpper)
        End Function

        Public Shared Function tosBeta(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "BETA", symbol.ToUpper)
        End Function

        Public Shared Function tosOpenInterest(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "OPEN_INT", symbol.ToUpper)
        End Function

        Public Shared Function tosMarkChangePercent(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "MARK_PERCENT_CHANGE", symbol.ToUpper)
        End Function

        Public Shared Function tosDescription(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "DESCRIPTION", symbol.ToUpper)
        End Function

        Public Shared Function tosClosePrice(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "CLOSE", symbol.ToUpper)
        End Function

        Public Shared Function tosOpenPrice(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "OPEN", symbol.ToUpper)
        End Function

        Public Shared Function tos52WeekHigh(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            ' Topic strings may begin with a digit, as "52HIGH" and "52LOW" do; they are only
            ' passed through as text to the server.
            Return CallRtdServer(TOSProgId, "52HIGH", symbol.ToUpper)
        End Function

        Public Shared Function tos52WeekLow(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "52LOW", symbol.ToUpper)
        End Function

        Public Shared Function tosMark(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "MARK", symbol.ToUpper)
        End Function

        Public Shared Function tosDividend(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "DIV", symbol.ToUpper)
        End Function

        Public Shared Function tosYield(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "YIELD", symbol.ToUpper)
        End Function

        Public Shared Function tosEarningsPerShare(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "EPS", symbol.ToUpper)
        End Function

        Public Shared Function tosPERatio(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "PE", symbol.ToUpper)
        End Function

        Public Shared Function tosPercentChange(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "PERCENT_CHANGE", symbol.ToUpper)
        End Function

        Public Shared Function tosSharesOutstanding(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "SHARES", symbol.ToUpper)
        End Function

        Public Shared Function tosMarketCap(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "MARKET_CAP", symbol.ToUpper)
        End Function

        Public Shared Function tosVolIndex(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            ' This and the following volatility and volume-index functions each map to one field
            ' string and need no extra arguments; the symbol is the only input.
            Return CallRtdServer(TOSProgId, "VOL_INDEX", symbol.ToUpper)
        End Function

        Public Shared Function tosFrontVol(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "FRONT_VOL", symbol.ToUpper)
        End Function

        Public Shared Function tosBackVol(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "BACK_VOL", symbol.ToUpper)
        End Function

        Public Shared Function tosWeightedBackVol(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "WEIGHTED_BACK_VOL", symbol.ToUpper)
        End Function

        Public Shared Function tosVolDiff(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "VOL_DIFF", symbol.ToUpper)
        End Function

        Public Shared Function tosPutCallRatio(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "PUT_CALL_RATIO", symbol.ToUpper)
        End Function

        Public Shared Function tosCallVolumeIndex(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "CALL_VOLUME_INDEX", symbol.ToUpper)
        End Function

        Public Shared Function tosPutVolumeIndex(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "PUT_VOLUME_INDEX", symbol.ToUpper)
        End Function

        Public Shared Function tosOptionVolumeIndex(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "OPTION_VOLUME_INDEX", symbol.ToUpper)
        End Function

        Public Shared Function tosFrontExpectedMove(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "FRONT_EX_MOVE", symbol.ToUpper)
        End Function

        Public Shared Function tosBackExpectedMove(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "BACK_EX_MOVE", symbol.ToUpper)
        End Function

        Public Shared Function tosExpectedMoveDiff(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "EX_MOVE_DIFF", symbol.ToUpper)
        End Function

        Public Shared Function tosDelta(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            ' tosDelta requests the topic "DELTAF", while the Greek functions that follow send
            ' their bare names "GAMMA", "THETA", "VEGA" and "RHO".
            Return CallRtdServer(TOSProgId, "DELTAF", symbol.ToUpper)
        End Function

        Public Shared Function tosGamma(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "GAMMA", symbol.ToUpper)
        End Function

        Public Shared Function tosTheta(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "THETA", symbol.ToUpper)
        End Function

        Public Shared Function tosVega(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(TOSProgId, "VEGA", symbol.ToUpper)
        End Function

        Public Shared Function tosRho(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            ' Like every tos function, the value seen in the sheet can be "NA", whatever the
            ' server and DoFormatTicks produce, or one of the error strings from CallRtdServer.
            Return CallRtdServer(TOSProgId, "RHO", symbol.ToUpper)
        End Function


#End Region

#Region "InteractiveBroker data"

        ''' <summary>
        ''' Every ib function names its arguments, putting the symbol in Topic1 and the field in
        ''' Topic2; for input "abc" this calls Rtd with IBProgId, an empty server, Topic1 "ABC" and
        ''' Topic2 "Last". The explicit server:="" equals the default, so it behaves the same as
        ''' omitting it.
        ''' </summary>
        Public Shared Function ibLastPrice(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            ' ProgId:= binds to the progId parameter because Visual Basic names are
            ' case-insensitive; the field strings in this region are mixed case and are sent
            ' unchanged.
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="Last", server:="")
        End Function

        Public Shared Function ibBidPrice(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="Bid", server:="")
        End Function

        Public Shared Function ibBidSize(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            ' Bid and ask sizes are separate topics here ("BidSize", "AskSize"), and there is no
            ' combined size function on this server as there is in the tos region.
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="BidSize", server:="")
        End Function

        Public Shared Function ibAskPrice(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="Ask", server:="")
        End Function

        Public Shared Function ibAskSize(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="AskSize", server:="")
        End Function

        Public Shared Function ibVolume(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="Volume", server:="")
        End Function

        Public Shared Function ibLastTradeTime(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            ' "LastTime" and "LastSize" (ibLastTradeSize) describe the most recent trade, while
            ' ibVolume's "Volume" is a separate topic.
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="LastTime", server:="")
        End Function

        Public Shared Function ibLastTradeSize(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="LastSize", server:="")
        End Function

        Public Shared Function ibHigh(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="High", server:="")
        End Function

        Public Shared Function ibLow(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="Low", server:="")
        End Function

        Public Shared Function ibClosePrice(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="Close", server:="")
        End Function

        Public Shared Function ibOpenPrice(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="Open", server:="")
        End Function

        Public Shared Function ibBidImpliedVolatility(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            ' The option fields come in four groups, with prefixes Bid, Ask, Last and Model. Each
            ' group has the same eight suffixes: ImpliedVol, Delta, OptPrice, PvDividend, Gamma,
            ' Vega, Theta and UndPrice. Every prefix-and-suffix pair is its own topic string.
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="BidImpliedVol", server:="")
        End Function

        Public Shared Function ibBidDelta(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="BidDelta", server:="")
        End Function

        Public Shared Function ibBidOptionPrice(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="BidOptPrice", server:="")
        End Function

        Public Shared Function ibBidPVDividend(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="BidPvDividend", server:="")
        End Function

        Public Shared Function ibBidGamma(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="BidGamma", server:="")
        End Function

        Public Shared Function ibBidVega(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="BidVega", server:="")
        End Function

        Public Shared Function ibBidTheta(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="BidTheta", server:="")
        End Function

        Public Shared Function ibBidPriceOfUnderlying(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            ' Last member of the Bid group; the three exchange functions that follow sit between
            ' the Bid and Ask groups.
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="BidUndPrice", server:="")
        End Function

        Public Shared Function ibLastExchange(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            ' The exchange topics use the abbreviation "Exch" with the same Last, Bid and Ask
            ' prefixes as the price fields.
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="LastExch", server:="")
        End Function

        Public Shared Function ibBidExchange(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="BidExch", server:="")
        End Function

        Public Shared Function ibAskExchange(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="AskExch", server:="")
        End Function

        Public Shared Function ibAskImpliedVolatility(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            ' Ask group of eight, built the same way as the Bid group, with "Ask" in place of
            ' "Bid" in each topic string.
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="AskImpliedVol", server:="")
        End Function

        Public Shared Function ibAskDelta(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="AskDelta", server:="")
        End Function

        Public Shared Function ibAskOptionPrice(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="AskOptPrice", server:="")
        End Function

        Public Shared Function ibAskPVDividend(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="AskPvDividend", server:="")
        End Function

        Public Shared Function ibAskGamma(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="AskGamma", server:="")
        End Function

        Public Shared Function ibAskVega(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="AskVega", server:="")
        End Function

        Public Shared Function ibAskTheta(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="AskTheta", server:="")
        End Function

        Public Shared Function ibAskPriceOfUnderlying(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="AskUndPrice", server:="")
        End Function

        Public Shared Function ibLastImpliedVolatility(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            ' Last group of eight, following the same suffix order as the Bid and Ask groups.
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="LastImpliedVol", server:="")
        End Function

        Public Shared Function ibLastDelta(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="LastDelta", server:="")
        End Function

        Public Shared Function ibLastOptionPrice(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="LastOptPrice", server:="")
        End Function

        Public Shared Function ibLastPVDividend(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="LastPvDividend", server:="")
        End Function

        Public Shared Function ibLastGamma(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="LastGamma", server:="")
        End Function

        Public Shared Function ibLastVega(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="LastVega", server:="")
        End Function

        Public Shared Function ibLastTheta(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="LastTheta", server:="")
        End Function

        Public Shared Function ibLastPriceOfUnderlying(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="LastUndPrice", server:="")
        End Function

        Public Shared Function ibModelImpliedVolatility(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            ' Model group of eight; together with the Bid, Ask and Last groups this gives
            ' thirty-two option field functions, each differing only in its Topic2 string.
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="ModelImpliedVol", server:="")
        End Function

        Public Shared Function ibModelDelta(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="ModelDelta", server:="")
        End Function

        Public Shared Function ibModelOptionPrice(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="ModelOptPrice", server:="")
        End Function

        Public Shared Function ibModelPVDividend(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="ModelPvDividend", server:="")
        End Function

        Public Shared Function ibModelGamma(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="ModelGamma", server:="")
        End Function

        Public Shared Function ibModelVega(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="ModelVega", server:="")
        End Function

        Public Shared Function ibModelTheta(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="ModelTheta", server:="")
        End Function

        Public Shared Function ibModelPriceOfUnderlying(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="ModelUndPrice", server:="")
        End Function

        Public Shared Function ibHalted(ByVal symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"
            ' Last ib function. Like the others, it returns "NA" for a rejected symbol and
            ' otherwise whatever CallRtdServer yields, including its error strings.
            Return CallRtdServer(ProgId:=IBProgId, arg1:=symbol.ToUpper, arg2:="Halted", server:="")
        End Function

#End Region

    End Class

    #End Region

End Class
