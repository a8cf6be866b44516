' Holds the strikes and contracts for one expiration, with its load status, error text and load
' time.
Imports System.Collections.Concurrent

Public Class RtiLadder
    Public Expiration As Date
    Public Strikes() As Double = {}
    Public Contracts As New Dictionary(Of String, RtiContract)(StringComparer.Ordinal)
    Public Status As RtiHistoryStatus = RtiHistoryStatus.NotRequested
    Public [Error] As String
    Public LoadedUtc As Date

    ''' <summary>
    ''' Keys match case-insensitively, unlike Contracts, whose keys match ordinally and which is not
    ''' thread-safe.
    ''' </summary>
    Public ReadOnly LiveBids As New ConcurrentDictionary(Of String, Date)(StringComparer.OrdinalIgnoreCase)
    Public ReadOnly PoaMemo As New ConcurrentDictionary(Of String, Tuple(Of Date, Object))(StringComparer.Ordinal)
End Class
