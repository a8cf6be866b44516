Imports System.Runtime.CompilerServices

Public Module ObjectConverter

    <Extension()>
    Public Function TryCastToDouble(obj As Object, Optional defaultValue As Double = 0) As Double
        If TypeOf (obj) Is DBNull Then Return defaultValue
        Dim castObj = TryCast(obj, IConvertible)
        Return If(castObj Is Nothing, defaultValue, castObj.ToDouble(Nothing))
    End Function

End Module
