' Base for sellers that also stream live values into Excel cells through an RTD server. A
' worksheet call reaches RequestStreamValue, which checks the license and configuration,
' normalizes the symbol, and queues it for streaming the first time it is seen. RTDFunction then
' asks Excel's RTD for the value keyed by symbol, metric and this seller's Code. Subclasses supply
' the queue, the cache and the streaming operations.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Imports System.Runtime.Caching

Public MustInherit Class DataSellerWithStream
	Inherits DataSeller

	Public MustOverride Sub StopStreaming()
	Public MustOverride Sub StartStreaming()
	Public MustOverride Sub QueueRTDSymbols(ParamArray symbols As String())
	Public MustOverride Function IsRTDSymbolQueued(symbol As String) As Boolean
	Public MustOverride Sub RTDUnsubscribeAll()
	Public MustOverride Function RTDCacheGet(Symbol As String, Metric As String)
	''' <summary>
	''' Set True whenever RequestStreamValue queues a new symbol; nothing here clears it.
	''' </summary>
	Public Property RTDRequireSymbolsRefresh As Boolean

	''' <summary>
	''' Instead of a value, returns a message for an invalid license or an unconfigured seller, ""
	''' for blank inputs, and ERR on exception.
	''' </summary>
	Public Overridable Function RequestStreamValue(Metric As String, Symbol As String)
		Try
			If Not Licensing.IsLicenseValid() Then
				Return "Invalid License, please purchase your license from https://licensing.example/pricing/"
			End If

			If Not IsActive Then
				Return String.Format("{0} is not configured. Please go to Settings/Help>>Settings>>Data Subscriptions>>{1} and configure.", Name, Name)
			End If

			If String.IsNullOrWhiteSpace(Metric) OrElse String.IsNullOrWhiteSpace(Symbol) Then Return ""

			' Normalizing first makes the queue check and the RTD topic use one form of the
			' symbol.
			Symbol = ConvertSyntaxString(Symbol.ToUpper.Trim())
			Metric = Metric.ToUpper.Trim()

			If Not IsRTDSymbolQueued(Symbol) Then
				QueueRTDSymbols(Symbol)
				RTDRequireSymbolsRefresh = True
			End If

			Return RTDFunction(Symbol, Metric)

		Catch ex As Exception
			Logging.LogMessageToFile(ex)
			Return "ERR"
		End Try
	End Function

	Public Function RTDFunction(Symbol As String, Metric As String)
		Dim xlApp As Application
		Dim xlF As Microsoft.Office.Interop.Excel.WorksheetFunction = Nothing

		Try
			xlApp = AddinModule.CurrentInstance.ExcelApp

			xlF = xlApp.WorksheetFunction

			Dim result = xlF.RTD("norriria.norririartd", "", "RealTime", Symbol, Metric, Code)

			' The calling cell is formatted from the returned value.
			DoFormatTicks(XLLContainer.GetCallerAddress, result)

			Return result

		Catch ex As Exception
			Logging.LogMessageToFile(ex)
			Return "ERR"
		Finally
			' WorksheetFunction is a COM object obtained on each call, so it is released here even
			' when RTD throws.
			If xlF IsNot Nothing Then
				If Runtime.InteropServices.Marshal.IsComObject(xlF) Then Runtime.InteropServices.Marshal.ReleaseComObject(xlF)
				xlF = Nothing
			End If
		End Try
	End Function

End Class
