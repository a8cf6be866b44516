''' <summary>
''' Event data holding one string, which the constructor stores in Symbol_Value.
''' </summary>
Public Class SymbolValueEventArgs
    Inherits EventArgs

    Public Property Symbol_Value As String
    Public Sub New(ByVal symbolValue As String)
        Me.Symbol_Value = symbolValue
    End Sub
End Class
