' Turns Excel cell values into two-dimensional Double arrays for the technical calculations and
' checks the selections they come from. When the MultiMode setting is on, CloseDoubleData,
' VolumeDoubleData and AnySeriesDoubleData ignore their argument and read the sheet named by
' DataSheetName through the OHLCDataRange or VolumeDataRange setting; otherwise they validate the
' passed data with InputCheckASeries. Conversion uses Array.Copy, which throws when a cell value
' cannot become a Double. SetupEnvForSingle turns MultiMode off and saves the settings, so later
' calls use the passed data.
Imports Microsoft.Office.Interop
Public Class TechnicalCommonMethods
Public Shared Function OHLCDoubleData(ByVal data As Object) As Array
        Dim myApp As Excel._Application = AddinModule.CurrentInstance.ExcelApp
        Dim MyData(data.GetUpperBound(0), data.GetUpperBound(1)) As Double
        Array.Copy(data, MyData, data.Length)
        Return MyData
    End Function

    Public Shared Function CloseDoubleData(ByVal Data As Object) As Array
        Dim myApp As Excel._Application = AddinModule.CurrentInstance.ExcelApp
        Dim dataRange As String = My.Settings.OHLCDataRange
        Dim MyArr As Object
        If (My.Settings.MultiMode) Then
            Dim dataSheet = myApp.Sheets(My.Settings.DataSheetName)
            Dim MyRange = dataSheet.Range(dataRange)
            ' Only the fourth column of the configured OHLC range is taken; AnySeriesDoubleData
            ' reads the same column in this mode.
            MyArr = MyRange.Columns(4).Value
        Else
            MyArr = Data
            ' InputCheckASeries throws by itself for fewer than 15 elements; its other rejections
            ' return False, which this line turns into an exception.
            If InputCheckASeries(MyArr) = False Then Throw New Exception("Incorrect inputs, try again")
            MyArr = MyArr
        End If

        Dim MyData(MyArr.GetUpperBound(0), MyArr.GetUpperBound(1)) As Double
        Array.Copy(MyArr, MyData, MyArr.Length)
        Return MyData
    End Function

    Public Shared Function VolumeDoubleData(ByVal Data As Object) As Array
        Dim myApp As Excel._Application = AddinModule.CurrentInstance.ExcelApp
        Dim MyArr As Object
        Dim arrData As Object(,)
        If (My.Settings.MultiMode) Then
            Dim dataSheet = myApp.Sheets(My.Settings.DataSheetName)
            Dim MyRange = dataSheet.Range(My.Settings.VolumeDataRange)
            MyArr = MyRange.Value
        Else
            MyArr = Data
            If InputCheckASeries(MyArr) = False Then Throw New Exception("Incorrect inputs, try again")
            MyArr = MyArr
        End If

        arrData = MyArr
        Dim MyData(arrData.GetUpperBound(0), arrData.GetUpperBound(1)) As Double
        Array.Copy(arrData, MyData, arrData.Length)
        Return MyData
    End Function

    Public Shared Function AnySeriesDoubleData(ByVal Data As Object) As Array
        Dim myApp As Excel._Application = AddinModule.CurrentInstance.ExcelApp
        Dim MyArr As Object
        Dim arrData As Object(,)
        If (My.Settings.MultiMode) Then
            Dim dataRange As String = My.Settings.OHLCDataRange
            Dim dataSheet = myApp.Sheets(My.Settings.DataSheetName)
            Dim MyRange = dataSheet.Range(dataRange)
            MyArr = MyRange.Columns(4).Value
        Else
            MyArr = Data
            If InputCheckASeries(MyArr) = False Then Throw New Exception("Incorrect inputs. Try again.")
            MyArr = MyArr
        End If

        arrData = MyArr
        Dim MyData(arrData.GetUpperBound(0), arrData.GetUpperBound(1)) As Double
        Array.Copy(arrData, MyData, arrData.Length)
        Return MyData
    End Function

    Public Shared Function InputCheckASeries(ByVal MyRange As Object) As Boolean
        Dim myData As Object = MyRange
        ' Length counts every element of a two-dimensional array, so a 5-row by 3-column selection
        ' has 15 and passes, while 14 elements throw.
        If myData.length < 15 Then
            Throw New Exception("Selected data is very less, more appropriate data needed.")
        End If
        Dim MyData2(myData.GetUpperBound(0), myData.GetUpperBound(1)) As Double
        Try
            Array.Copy(myData, MyData2, myData.Length)
        Catch ex As Exception
            Return False
        End Try
        Array.Copy(myData, MyData2, myData.Length)
        ' The test uses the destination's second upper bound: a source with upper bound 3 in that
        ' dimension gives 3 + 1 = 4 and passes, as does upper bound 0.
        If UBound(MyData2, 2) + 1 = 4 Or UBound(MyData2, 2) + 1 = 1 Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Shared Function InputCheckOHLC(ByVal myRange As Object) As Boolean
        Dim myData As Object = myRange

        Try
            ' Length is late-bound on Object, so input without it throws and is caught as False;
            ' unlike InputCheckASeries, short data shows a message box instead of throwing.
            If myData.length < 15 Then
                MsgBox("Selected data is very less, more appropriate data needed.", MsgBoxStyle.Exclamation, "NorriRia")
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

        ' Both bounds are reduced by one, so a 1-based Excel array with upper bounds (20, 4)
        ' becomes a zero-based (0..19, 0..3) array of the same size, and the column check sees 3 +
        ' 1 = 4.
        Dim MyData2(myData.GetUpperBound(0) - 1, myData.GetUpperBound(1) - 1) As Double
        Try
            Array.Copy(myData, MyData2, myData.Length)
        Catch ex As Exception
            Return False
        End Try
        Array.Copy(myData, MyData2, myData.Length)
        If UBound(MyData2, 2) + 1 <> 4 Then
            MsgBox("Expecting four columns of data, try again.", MsgBoxStyle.Exclamation, "NorriRia")
            Return False
        Else
            Return True
        End If
    End Function

    'Set up the settings for non-multi charts.
    Public Shared Sub SetupEnvForSingle()
        My.Settings.PlaceHeadersOnTechResults = True
        My.Settings.MultiMode = False
        My.Settings.UseDefaultValuesforTech = False
        My.Settings.Save()
    End Sub

End Class
