''' <summary>
''' Property bag for a multi-leg order, plus the Leg class that holds each leg's instrument, ratio
''' and side.
''' </summary>
Public Class OrionMultiLegs
    Public Property [type] As String
    Public Property price As String
    Public Property priceType As String
    Public Property quantity As Integer

    Public Property legs As Leg()
End Class

Public Class Leg
    Public Property instrument As String
    Public Property ratio As Integer
    Public Property side As String
End Class
