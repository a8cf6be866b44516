''' <summary>
''' Tracks a symbol's status plus two counters, updates and garbage level, which callers raise
''' separately and reset together. TradierMultiLegs and TradierLeg hold a multi-leg order as plain
''' properties.
''' </summary>
Public Class SymbolInfo
    Public Property Status As SymbolStatus
    Private updates As Integer
    Public ReadOnly Property UpdatesSinceLastCheck As Integer
        Get
            Return updates
        End Get
    End Property
    Private garbageLevel As Integer
    Public ReadOnly Property GarbageCollectorLevel As Integer
        Get
            Return garbageLevel
        End Get
    End Property
    ''' <summary>
    ''' Resets both counters, so UpdatesSinceLastCheck also restarts from zero.
    ''' </summary>
    Public Sub ClearGarbageLevel()
        updates = 0
        garbageLevel = 0
    End Sub
    Public Sub IncreaseGerbageLevel()
        garbageLevel += 1
    End Sub
    Public Sub SubmitUpdate()
        updates += 1
    End Sub
    Sub New(ByVal status As SymbolStatus)
        Me.Status = status
        updates = 0
    End Sub
    ''' <summary>
    ''' A new symbol starts with Offline status.
    ''' </summary>
    Sub New()
        Me.New(SymbolStatus.Offline)
    End Sub
End Class
Public Class TradierMultiLegs
    Public Property tradetype As String
    Public Property symbol As String
    Public Property legs As TradierLeg()

End Class
Public Class TradierLeg

    Public Property option_symbol As String
    Public Property side As String
    Public Property quantity As Integer
End Class
