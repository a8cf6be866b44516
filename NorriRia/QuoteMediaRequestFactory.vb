' Turns a worksheet function name into a ready request object, matching names without regard to
' case. Each known name gets a DefaultQuoteMediaRequest with the method argument set in the
' spelling the service expects. That request is wrapped first in its argument validator and then
' in the license check. HELP is served locally, and unknown names are forwarded as given with only
' the license check.
Imports System.Threading
Imports NorriRia.Common

Public Class QuoteMediaRequestFactory
    Implements IRequestFactory

    Private ReadOnly _dataSeller As DataSeller
    Private ReadOnly _authenticationProvider As IAuthenticationProvider
    Private ReadOnly _applicationOptions As IApplicationOptions
    Private ReadOnly _progressReporter As IProgressReporter
    Private ReadOnly _cancellationToken As CancellationToken

    Public Sub New(ByRef dataSeller As DataSeller, ByRef authenticationprovider As IAuthenticationProvider, ByRef applicationOptions As IApplicationOptions, ByRef progressReporter As IProgressReporter, ByRef cancellationToken As CancellationToken)
        _dataSeller = dataSeller
        _authenticationProvider = authenticationprovider
        _applicationOptions = applicationOptions
        _progressReporter = progressReporter
        _cancellationToken = cancellationToken
    End Sub

    Public Function CreateRequest(functionName As String) As IDataSellerRequest Implements IRequestFactory.CreateRequest
        ' A fresh inner request is built on every call, so arguments never carry over between
        ' requests.
        Dim originalRequest As New DefaultQuoteMediaRequest(_dataSeller, _authenticationProvider, _applicationOptions, _progressReporter, _cancellationToken)

        Select Case functionName.ToUpper()
            Case "GETANALYST"
                ' The method is set on the inner request before wrapping because no validator
                ' lists "method" and each one would reject it.
                originalRequest.WithArgument("method", "getAnalyst")
                ' The license check sits outermost, so GetData verifies the license before the
                ' validator forwards the call.
                Return New LicenseVerificationRequestDecorator(New ValidateGetAnalystRequestDecorator(originalRequest))

            Case "GETINTERVALS"
                originalRequest.WithArgument("method", "getIntervals")
                Return New LicenseVerificationRequestDecorator(New ValidateGetIntervalsRequestDecorator(originalRequest))

            Case "GETHISTORY"
                originalRequest.WithArgument("method", "getHistory")
                Return New LicenseVerificationRequestDecorator(New ValidateGetHistoryRequestDecorator(originalRequest))

            Case "GETOPTIONCHAIN"
                originalRequest.WithArgument("method", "getOptionChain")
                Return New LicenseVerificationRequestDecorator(New ValidateGetOptionChainRequestDecorator(originalRequest))

            Case "GETOPTIONQUOTES"
                originalRequest.WithArgument("method", "getOptionQuotes")
                Return New LicenseVerificationRequestDecorator(New ValidateGetOptionQuotesRequestDecorator(originalRequest))
            Case "GETOPTIONS"
                originalRequest.WithArgument("method", "getOptions")
                Return New LicenseVerificationRequestDecorator(New ValidateGetOptionsRequestDecorator(originalRequest))
            Case "HELP"
                Return New QuoteMediaHelpRequest(_dataSeller)

            Case Else
                ' The name keeps the caller's casing; GetData matches it against the seller's
                ' functions ignoring case and sends the seller's spelling.
                originalRequest.WithArgument("method", functionName)
                Return New LicenseVerificationRequestDecorator(originalRequest)
        End Select
    End Function


End Class
