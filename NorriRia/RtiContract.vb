''' <summary>
''' Plain data record for one contract: its symbol, call/put flag, strike and snapshot bid.
''' </summary>
Public Class RtiContract
    Public Symbol As String
    Public CallPut As Char
    Public Strike As Double
    Public SnapshotBid As Double
End Class
