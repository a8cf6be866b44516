''' <summary>
''' Describes one seller method: its name, the XPath node paths to read, and the attribute names to
''' collect, which is never Nothing after construction.
''' </summary>
Public Class DataSellerFunction
    Public Property Name As String
    Public Property RelevantNodes As String()
    Public Property RelevantAttributes As String()

    Public Sub New(name As String, relevantNodes As String(), Optional relevantAttributes As String() = Nothing)
        Me.Name = name
        Me.RelevantNodes = relevantNodes
        Me.RelevantAttributes = If(relevantAttributes, New String() {})
    End Sub

End Class
