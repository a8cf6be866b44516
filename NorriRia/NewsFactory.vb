Imports NorriRia.Common

''' <summary>
''' Creates the news providers from the saved options. The providers keep the replies they read
''' in the cache given here.
''' </summary>
Public Class NewsFactory
    Private ReadOnly _applicationOptions As IApplicationOptions
    Private ReadOnly _cache As ExtendedMemoryCache

    Public Sub New(applicationOptions As IApplicationOptions, cache As ExtendedMemoryCache)
        _applicationOptions = applicationOptions
        _cache = cache
    End Sub

    ''' <summary>
    ''' Reads Benzinga news through the add-in's backend with the Benzinga credentials saved in the
    ''' settings.
    ''' </summary>
    Public Function CreateBenzingaNewsProvider() As INewsProvider
        Return New BenzingaNewsProvider(_applicationOptions.BenzingaUserName,
                                        _applicationOptions.BenzingaPassword,
                                        _applicationOptions.NorriRiaHost,
                                        _applicationOptions.NorriRiaEncryptedUsername,
                                        _cache)
    End Function

End Class
