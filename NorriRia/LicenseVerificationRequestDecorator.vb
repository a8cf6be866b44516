' Wraps another request so that GetData runs a license check first and delegates only afterwards,
' while arguments pass through untouched. The factory places it outermost, so an unlicensed call
' fails before the inner request does any network work.
Imports NorriRia.Common

Public Class LicenseVerificationRequestDecorator
    Implements IDataSellerRequest

    Private ReadOnly _originalRequest As IDataSellerRequest

    Public Sub New(ByRef originalRequest As IDataSellerRequest)
        _originalRequest = originalRequest
    End Sub

    Public Sub WithArgument(argumentName As String, value As String) Implements IDataSellerRequest.WithArgument
        _originalRequest.WithArgument(argumentName, value)
    End Sub

    Public Function GetData() As DataTable Implements IDataSellerRequest.GetData
        ThrowIfNotLicensed() ' Verify whether we are licensed to go to the web and get some data

        Return _originalRequest.GetData()
    End Function

    Private Sub ThrowIfNotLicensed()
        ' The check runs only when an add-in instance exists; with none, GetData proceeds without
        ' consulting Licensing.
        If AddinModule.CurrentInstance IsNot Nothing Then
            If Not Licensing.IsLicenseValid() Then
                Throw New NotLicensedException("Invalid License, please purchase your license from https://vendor.example/pricing/")
            End If
        End If
    End Sub
End Class
