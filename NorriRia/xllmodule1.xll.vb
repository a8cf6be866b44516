' Exposes Excel worksheet functions through an XLL add-in module and keeps the add-in's descriptor
' fields, container and COM registration hooks. The nested XLLContainer holds the callable
' functions: a refresh that coordinates active data sellers with Excel recalculation, lookups that
' read descriptor metadata back from the module's component container, symbol and attribute
' position lookups, stock data loaders, and fundamental-data functions. Most data functions
' validate the symbol first, then the license, and turn failures into "NA" so a cell shows text
' instead of an error. Shared lazily built options and a factory are kept for the life of the
' add-in.
Imports System.ComponentModel
Imports System.IO
Imports NorriRia.Utilities
Imports NorriRia.Common
Imports NorriRia.Forms
Imports NorriRia.Common.NorriRia.Common.Analytics.UptrendDowntrend

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

#Region " AddinExpress generated code | DO NOT modify this area! "
    ''' <summary>
    ''' GetParameterNames and GetParameterDescriptions find function descriptors by scanning the
    ''' components container by type, not through these field names, so renaming a field does not
    ''' change those lookups.
    ''' </summary>
    Friend WithEvents AdxExcelFunctionDescriptor1304 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelParameterDescriptor375 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor376 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1305 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelParameterDescriptor377 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor378 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1306 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelParameterDescriptor379 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor380 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1307 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelParameterDescriptor381 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor382 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1308 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelParameterDescriptor383 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor384 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor385 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelFunctionDescriptor1309 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents AdxExcelParameterDescriptor386 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor387 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents AdxExcelParameterDescriptor388 As AddinExpress.MSO.ADXExcelParameterDescriptor
''' <summary>
''' The base constructor runs first, then InitializeComponent builds the designer components.
''' </summary>
Public Sub New()
    MyBase.New()
    InitializeComponent()
End Sub

Private components As System.ComponentModel.IContainer

''' <summary>
''' Creates the container on first request and returns the same instance afterwards, so every
''' component added to it shares one container.
''' </summary>
Public Overrides Function GetContainer() As System.ComponentModel.IContainer
    If components Is Nothing Then
    components = New System.ComponentModel.Container
    End If
    Return components
End Function
    ''' <summary>
    ''' COM registration calls this when the assembly is registered; it hands the type to the
    ''' library's own XLL registration.
    ''' </summary>
    <System.Runtime.InteropServices.ComRegisterFunction()> _
    Public Overloads Shared Sub RegisterXLL(ByVal t As System.Type)
        AddinExpress.MSO.ADXXLLModule.RegisterXLLInternal(t)
    End Sub

    <System.Runtime.InteropServices.ComUnregisterFunction()> _
    Public Overloads Shared Sub UnregisterXLL(ByVal t As System.Type)
        AddinExpress.MSO.ADXXLLModule.UnregisterXLLInternal(t)
    End Sub
''' <summary>
''' Logs the inner exception of the reported error and marks the event handled so the error is not
''' passed further.
''' </summary>
Private Sub XLLModule1_OnError(ByVal e As AddinExpress.MSO.ADXErrorEventArgs) Handles Me.OnError
	Dim ex As Exception = e.ADXError.InnerException
	Call Logging.LogMessageToFile(ex, Nothing)
	e.Handled = True
End Sub
''' <summary>
''' Shadows the base property with one typed as XLLModule1; the CType cast throws if the current
''' instance is not this type.
''' </summary>
Public Overloads Shared ReadOnly Property CurrentInstance() As XLLModule1
    Get
        Return CType(AddinExpress.MSO.ADXXLLModule.CurrentInstance, XLLModule1)
    End Get
End Property
#End Region
#Region "  Function Wizard  "
Friend Partial Class XLLContainer

    ''' <summary>
    ''' Returned as the cell value by the fundamental functions when the license check fails.
    ''' </summary>
    Private Shared msg As String = "Invalid License, please purchase your license from https://store.example/pricing/"
    Private Shared restrictMsg As String = "This functionality is not supported on your plan, please upgrade your plan here - https://store.example/pricing/"
    Protected Friend Shared IsFunctionWizardOpen As Boolean = False
    Private Shared ReadOnly RtiFieldNames As String() = {"LAST", "CLOSE", "OPEN", "HIGH", "LOW", "VOLUME", "VWAP", "TIME"}
    Private Shared ReadOnly RtiComponentNames As String() = {"MACD", "SIGNAL", "HISTOGRAM", "UPPER", "MIDDLE", "LOWER", "K", "D"}
    Private Shared _applicationOptions As IApplicationOptions

    ''' <summary>
    ''' Created and loaded on first access, then the same shared instance is returned on every later
    ''' call.
    ''' </summary>
    Private Shared ReadOnly Property ApplicationOptions As ApplicationOptions
        Get
            If _applicationOptions Is Nothing Then
                _applicationOptions = New ApplicationOptions
                _applicationOptions.Load(Nothing)
            End If
            Return DirectCast(_applicationOptions, ApplicationOptions)
        End Get
    End Property

    Private Shared _uptrendDowntrendRequestFactory As UptrendDowntrendRequestFactory
    ''' <summary>
    ''' First access also triggers ApplicationOptions, because the factory is built from those
    ''' options.
    ''' </summary>
    Private Shared ReadOnly Property UptrendDowntrendFactory As UptrendDowntrendRequestFactory
        Get
            If _uptrendDowntrendRequestFactory Is Nothing Then _uptrendDowntrendRequestFactory = New UptrendDowntrendRequestFactory(ApplicationOptions)
            Return _uptrendDowntrendRequestFactory
        End Get
    End Property

    ''' <summary>
    ''' Gives the nested container access to the running module, including its private components
    ''' container.
    ''' </summary>
    Friend Shared ReadOnly Property _Module As XLLModule1
        Get
            Return CType(AddinExpress.MSO.ADXXLLModule.CurrentInstance, XLLModule1)
        End Get
    End Property

    ''' <summary>
    ''' Returns a status string for the cell: the license message, "Done", or "Refresh failed" when
    ''' any step throws.
    ''' </summary>
    Public Shared Function RefreshAll()
        Try
            If IsLicenseNotValid(Licensing.SubscribedLicenseType.Type1) Then
                ShowErrorMessageBox()
                Return "Limited or Invalid License"
            End If
            ' Raised for the whole refresh so other code can tell a refresh is under way; it is
            ' cleared again after the group calls.
            PublicVars.RefreshingData = True
            ' A full rebuild runs only when at least one data source is active, before any seller
            ' fetches data.
            If PublicVars.DataSellers.Any(Function(x) x.IsActive) OrElse (Barchart.IsActive) Then
                AddinModule.CurrentInstance.ExcelApp.CalculateFullRebuild()
            End If
            ' Each active seller runs its group call in list order, followed by the container's
            ' own RunGroupCall.
            For Each seller In PublicVars.DataSellers.Where(Function(x) x.IsActive)
                seller.RunGroupCall()
            Next
            RunGroupCall()
            PublicVars.RefreshingData = False
            ' Backward compatibility - need to do it here to force Excel engine to recalculate functions 
            If (Barchart.IsActive) Then
                If (Barchart.RTDIsActive = True) Then
                    Barchart.DisconnectBarchart()
                End If
            End If
            ' The Barchart RTD link is disconnected around CalculateFull and reconnected in
            ' Finally, so reconnection happens even when recalculation throws.
            Try
                AddinModule.CurrentInstance.ExcelApp.CalculateFull()
            Finally
                ' Backward compatibility - need to do it here to force Excel engine to recalculate functions 
                If (Barchart.IsActive) Then
                    If (Barchart.RTDIsActive = True) Then
                        Barchart.ConnectBarchart()
                    End If
                End If
            End Try
        Catch ex As Exception
            Call Logging.LogMessageToFile(ex, Nothing)
            Return "Refresh failed"
        Finally
            ' Also reset here so an exception cannot leave the flag set. An exception is logged
            ' and the function returns "Refresh failed".
            PublicVars.RefreshingData = False
        End Try
        Return "Done"
    End Function

    ''' <summary>
    ''' Result is "&lt;length&gt;=&lt;names&gt;", where names are joined by ";" and the length
    ''' counts that joined text; for parameters "a" and "bc" the result is "4=a;bc". A function with
    ''' no parameters gives "0=", and an unmatched name gives "not found".
    ''' </summary>
    Public Shared Function GetParameterNames(fName As String)

        Dim ss As String = "not found"

        ' The loop does not stop on a match, so if two descriptors share a name the last one wins.
        For Each FD As Object In _Module.components.Components
            If TypeOf FD Is AddinExpress.MSO.ADXExcelFunctionDescriptor Then
                Dim AdxM As AddinExpress.MSO.ADXExcelFunctionDescriptor = DirectCast(FD, AddinExpress.MSO.ADXExcelFunctionDescriptor)
                ' Matching ignores case because both sides are lowered.
                If AdxM.FunctionName.ToLower() = fName.ToLower Then
                    ss = ""
                    For Each p As AddinExpress.MSO.ADXExcelParameterDescriptor In AdxM.ParameterDescriptors
                        ' A missing parameter name still adds a ";" so positions stay aligned with
                        ' the descriptor list.
                        ss += IIf(p.ParameterName Is Nothing, "", p.ParameterName) + ";"
                    Next
                    ' Drops the trailing separator left by the loop.
                    If ss.Length > 0 Then ss = ss.Substring(0, ss.Length - 1)
                    ss = ss.Length.ToString + "=" + ss
                End If
            End If
        Next
        Return ss
    End Function

    ''' <summary>
    ''' Same format and matching as GetParameterNames, built from parameter descriptions; an empty
    ''' description still holds its place, so "x" then none gives "2=x;".
    ''' </summary>
    Public Shared Function GetParameterDescriptions(fName As String)

        Dim ss As String = "not found"
        For Each FD As Object In _Module.components.Components
            If TypeOf FD Is AddinExpress.MSO.ADXExcelFunctionDescriptor Then
                Dim AdxM As AddinExpress.MSO.ADXExcelFunctionDescriptor = DirectCast(FD, AddinExpress.MSO.ADXExcelFunctionDescriptor)
                If AdxM.FunctionName.ToLower() = fName.ToLower Then
                    ss = ""
                    For Each p As AddinExpress.MSO.ADXExcelParameterDescriptor In AdxM.ParameterDescriptors
                        ss += IIf(p.Description Is Nothing, "", p.Description) + ";"
                    Next
                    If ss.Length > 0 Then ss = ss.Substring(0, ss.Length - 1)
                    ss = ss.Length.ToString + "=" + ss
                End If
            End If
        Next
      
        Return ss
    End Function

    ''' <summary>
    ''' Returns the 1-based line of the symbol in the loaded symbols list file; a symbol on the
    ''' third line gives LocCount 2 and returns 3.
    ''' </summary>
    Public Shared Function StockLocation(ByVal Symbol As String) As Integer
        Try
            If String.IsNullOrEmpty(Symbol) Then
                ' Nothing in an Integer function returns 0, so empty input, a missing file, no
                ' match and an exception all return 0.
                Return Nothing
            End If
            ' Only the input is upper-cased and trimmed; file lines are compared exactly and
            ' case-sensitively.
            Symbol = Trim(Symbol.ToUpper)
            Dim FullPath As String = AddinModule.GetTempFolder() + "\stk_lst" + My.Settings.LoadedSymbolsList + ".txt"
            If Not File.Exists(FullPath) Then Return Nothing
            Using sr As New StreamReader(FullPath)
                Dim LocCount As Integer = 0
                While sr.Peek <> -1
                    If Symbol = sr.ReadLine Then
                        Return LocCount + 1
                    End If
                    LocCount += 1
                End While
            End Using
            Return Nothing
        Catch ex As Exception
            Call Logging.LogMessageToFile(ex, Nothing)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the 1-based position of the code in the list, so "a" gives 1 and "b2" gives 3;
    ''' matching is case-sensitive and the first match wins when a code repeats.
    ''' </summary>
    Public Shared Function AttribLocation(ByVal AttribSymbol As String) As Integer
        Dim AttribString As String = "a+b+b2+b3+p+o+c1+c+c6+k2+p2+d1+d2+t1+c8+c3+g+h+k1+l+l1+t8+m5+m6+m7+m8+m3+m4+w1+w4+"
        AttribString += "p1+m+m2+k+j+j5+k4+j6+k5+w+g1+g3+g4+g5+g6+v+j1+j3+f6+n+n4+s+s1+x+j2+v+a5+b6+k3+a2+e+e7+e8+e9+b4+j4+p5+p6+r+"
        AttribString += "r2+r5+r6+r7+s7+y+d+r1+q+t7+t6+i5+l2+l3+v1+v7+s6"
        Dim AttribArray = Split(AttribString, "+")
        For A As Integer = 0 To UBound(AttribArray)
            If AttribArray(A) = AttribSymbol Then
                Return A + 1
            End If
        Next

        ' An unmatched code falls back to 1.
        Return 1
    End Function

    ''' <summary>
    ''' Returns each CSV row as its own string array, so rows may differ in length; "NA" comes back
    ''' when the file is absent or reading fails.
    ''' </summary>
    Public Shared Function DataArray()
        Try
            Dim FullPath As String = GetTempFolder() + "\StocksData.csv"
            If Not File.Exists(FullPath) Then Return "NA"

            Dim GetSymbolsCollection As New List(Of String())
            Dim rowcount As Integer = 0

            Using sr As New StreamReader(FullPath)
                While Not sr.EndOfStream
                    Dim Line As String = sr.ReadLine()
                    ' A plain comma split, so a quoted field that holds a comma is split into two
                    ' values.
                    Dim Values() As String = Line.Split(",")
                    GetSymbolsCollection.Add(Values)
                    rowcount += 1
                    Console.WriteLine(rowcount)
                End While
            End Using

            Return GetSymbolsCollection.ToArray
        Catch ex As Exception
            Call Logging.LogMessageToFile(ex, Nothing)
            Return "NA"
        End Try
    End Function
    ''' <summary>
    ''' Reads the same row format from an embedded resource; GetManifestResourceStream returns
    ''' Nothing when no resource has that exact name, which gives "NA".
    ''' </summary>
    Public Shared Function DataArray1()
        Try
            Dim assembly = System.Reflection.Assembly.GetExecutingAssembly()
            Dim resourceName = "StocksData.txt"
            Using stream = assembly.GetManifestResourceStream(resourceName)
                If (stream Is Nothing) Then Return "NA"
                Using sr As New StreamReader(stream)
                    Dim GetSymbolsCollection As New List(Of String())
                    Dim rowcount As Integer = 0
                    While Not sr.EndOfStream
                        Dim Line As String = sr.ReadLine()
                        Dim Values() As String = Line.Split(",")
                        GetSymbolsCollection.Add(Values)
                        rowcount += 1
                        Console.WriteLine(rowcount)
                    End While
                        Return GetSymbolsCollection.ToArray
                    End Using
            End Using
        Catch ex As Exception
            Call Logging.LogMessageToFile(ex, Nothing)
            Return "NA"
        End Try
    End Function
    ''' <summary>
    ''' Checks only the symbol, with no license check, and delegates to OLD1_Price.
    ''' </summary>
    Public Shared Function Last2(ByVal Symbol As String)
        If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
        Return OLD1_Price(Symbol)
    End Function


#Region " Financial Statement-Fundamental "

    ''' <summary>
    ''' Symbol check comes before the license check, so an invalid symbol returns "NA" even without
    ''' a license; any query or formatting exception also returns "NA".
    ''' </summary>
    Public Shared Function BookValuePerShareOneYearGrowth(ByVal Symbol As String)
        If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
        If Not Licensing.IsLicenseValid Then Return msg
        Try
            ' Asks the fundamental query for the one-year growth of the metric coded here, with
            ' the symbol trimmed.
            Dim ss As Object = mxls_db_query("fundamental", Symbol.Trim, "BVPS", "growth", "1y")
            Return GeneralFunctions.FormatResult(ss)
        Catch
            Return "NA"
        End Try

    End Function


    ''' <summary>
    ''' Same pattern as BookValuePerShareOneYearGrowth, with a different metric code.
    ''' </summary>
    Public Shared Function CashFlowOneYearGrowth(ByVal Symbol As String)
        If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
        If Not Licensing.IsLicenseValid Then Return msg
        Try
            Dim ss As Object = mxls_db_query("fundamental", Symbol.Trim, "CASHFLOW", "growth", "1y")
            Return GeneralFunctions.FormatResult(ss)
        Catch
            Return "NA"
        End Try

    End Function

    Public Shared Function CashAndEquivalentOneYearGrowth(ByVal Symbol As String)
        If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
        If Not Licensing.IsLicenseValid Then Return msg
        Try
            Dim ss As Object = mxls_db_query("fundamental", Symbol.Trim, "CASHNEQ", "growth", "1y")
            Return GeneralFunctions.FormatResult(ss)
        Catch
            Return "NA"
        End Try
    End Function

    Public Shared Function DividendOneYearGrowth(ByVal Symbol As String)
        If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
        If Not Licensing.IsLicenseValid Then Return msg
        Try
            Dim ss As Object = mxls_db_query("fundamental", Symbol.Trim, "DPS", "growth", "1y")
            Return GeneralFunctions.FormatResult(ss)
        Catch
            Return "NA"
        End Try
    End Function

    ''' <summary>
    ''' The caller's periods text is passed through unchanged as the query's last argument.
    ''' </summary>
    Public Shared Function ConsecutivePeriodOfIncreasingDividendPayout(ByVal Symbol As String, ByVal periods As String)
        If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
        If Not Licensing.IsLicenseValid Then Return msg
        Try
            Dim ss As Object = mxls_db_query("fundamental", Symbol.Trim, "DPS", "positivechangestreak", periods)
            Return GeneralFunctions.FormatResult(ss)
        Catch
            Return "NA"
        End Try
    End Function

    ''' <summary>
    ''' Same as the increasing-payout function but uses the "positivestreak" operation instead of
    ''' "positivechangestreak".
    ''' </summary>
    Public Shared Function ConsecutivePeriodOfUninterruptedDividendPayout(ByVal Symbol As String, ByVal periods As String)
        If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
        If Not Licensing.IsLicenseValid Then Return msg
        Try
            Dim ss As Object = mxls_db_query("fundamental", Symbol.Trim, "DPS", "positivestreak", periods)
            Return GeneralFunctions.FormatResult(ss)
        Catch
            Return "NA"
        End Try
    End Function

    ''' <summary>
    ''' Same pattern with a five-year period in place of one year.
    ''' </summary>
    Public Shared Function DividendPerShareFiveYearCAGR(ByVal Symbol As String)
        If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
        If Not Licensing.IsLicenseValid Then Return msg
        Try
            Dim ss As Object = mxls_db_query("fundamental", Symbol.Trim, "dps", "growth", "5y")
            Return GeneralFunctions.FormatResult(ss)
        Catch
            Return "NA"
        End Try
    End Function

    ''' <summary>
    ''' Same validation order and "NA" fallback as the other growth functions.
    ''' </summary>
    Public Shared Function EBITDAOneYearGrowth(ByVal Symbol As String)
        If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
        If Not Licensing.IsLicenseValid Then Return msg
        Try
            Dim ss As Object = mxls_db_query("fundamental", Symbol.Trim, "EBITDA", "growth", "1y")
            Return GeneralFunctions.FormatResult(ss)
        Catch
            Return "NA"
        End Try
    End Function

#End Region

End Class

#End Region
End Class
