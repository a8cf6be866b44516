' Per-symbol record for one Eastern date that caches ladders by expiration in a concurrent
' dictionary.
Imports System.Collections.Concurrent

Public Class RtiOptionSymbol
    Public Symbol As String
    Public EasternDate As Date

    ''' <summary>
    ''' Stays null until assigned, and NearestStatus starts at NotRequested.
    ''' </summary>
    Public NearestExpiration As Date?
    Public NearestStatus As RtiHistoryStatus = RtiHistoryStatus.NotRequested
    Public NearestError As String

    Public ReadOnly Ladders As New ConcurrentDictionary(Of Date, RtiLadder)

    Public LastReferencedUtc As Date
    Public DiskChecked As Boolean
    Public Dirty As Boolean
End Class
