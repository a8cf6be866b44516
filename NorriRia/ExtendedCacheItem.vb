''' <summary>
''' Serializable holder that pairs a cached value with the moment it expires.
''' </summary>
<Serializable>
Public Class ExtendedCacheItem

    Public Property Value As Object
    Public Property Expiration As DateTimeOffset
    Public Sub New(value As Object, expiration As DateTimeOffset)
        Me.Value = value
        Me.Expiration = expiration
    End Sub
End Class
