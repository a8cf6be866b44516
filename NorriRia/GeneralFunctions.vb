' Turns text returned to Excel into numbers or display markers that fit the current culture.
' normalizeDecimalSeparator swaps "." for the culture's decimal separator, and
' ConvertToAppropriateType and FormatResult both start from it. FormatResult also handles quoted
' text, N/A markers, B and M magnitude suffixes and percentages. GetDouble accepts either
' separator on non-English cultures.
Namespace Forms
Module GeneralFunctions
    Public Function normalizeDecimalSeparator(ByVal txt As String) As String
        Try
            If txt Is Nothing Then Return Nothing
            ' The replacement is kept only if the result is numeric: under a "," culture, "1.5"
            ' becomes "1,5", while "v1.2a" comes back unchanged.
            If IsNumeric(txt.Replace(".", Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)) Then
                Return (txt.Replace(".", Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator))
            Else
                Return (txt)
            End If
        Catch ex As Exception
            Logging.LogMessageToFile(ex, Nothing)
            Return (txt)
        End Try
    End Function

    Public Function ConvertToAppropriateType(ByVal txt As String) As Object
        If txt Is Nothing Then Return Nothing
        Dim withDec As String = normalizeDecimalSeparator(txt)
        If IsNumeric(withDec) Then
            Return CDbl(withDec)
        ElseIf txt = "0" OrElse txt.ToLower = "null" Then
            Return 0.0
        Else
            Return txt
        End If
    End Function

    Public Function FormatResult(ByVal myresult As Object) As Object
        Try

            If myresult Is Nothing Then Return "NA"

            ' Later checks use late-bound string calls on myresult. A value that cannot become a
            ' string throws, and the Catch handles it.
            myresult = normalizeDecimalSeparator(myresult)

            If myresult.trim = "-" Then Return "-"

            If Left(myresult, 1) = """" Then Return (QuotesRemoved(myresult))

            If Left(myresult, 3) = "N/A" Then Return ("N/A")

            If myresult.trim = "NA" Then Return ("NA")

            ' A "B" suffix scales by a billion and returns a string, so "1.5B" gives "1500000000".
            ' An "M" suffix returns a Double, so "2M" gives 2000000.
            If Right(myresult.Trim, 1) = "B" Then Return CStr(CDbl(Mid(myresult.trim, 1, Len(myresult.trim) - 1)) * 1000000000.0)

            If Right(myresult.Trim, 1) = "M" Then Return (CDbl(Mid(myresult.trim, 1, Len(myresult.trim) - 1)) * 1000000.0)

            ' "12.5%" yields 0.125. Non-English cultures parse through GetDouble so that either
            ' separator is accepted.
            If Right(myresult.Trim, 1) = "%" Then
                If System.Globalization.CultureInfo.CurrentCulture.TwoLetterISOLanguageName <> "en" Then
                    Dim t As Double = GetDouble(Replace(myresult, "%", ""))
                    Return t / 100
                Else
                    Return CDbl(Replace(myresult, "%", "")) / 100
                End If
            End If

            If IsNumeric(myresult) Then
                If System.Globalization.CultureInfo.CurrentCulture.TwoLetterISOLanguageName <> "en" Then
                    Return GetDouble(myresult)
                Else
                    Return CDbl(myresult)
                End If
            End If

            Return myresult

        Catch ex As Exception
            ' On any failure, the value's text form is returned instead. If even that throws, "NA"
            ' is returned.
            Try
                Return myresult.ToString
            Catch ex2 As Exception
                Return "NA"
            End Try

        End Try
    End Function

    Public Function QuotesRemoved(ByVal withQuotesValue As String) As String

        Dim newvalue As String = Replace(withQuotesValue, """", "")
        newvalue = newvalue.Trim

        Return newvalue

    End Function

    Public Function GetDouble(ByVal doublestring As String) As Double
        Dim d As Double
        Dim dec As String = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        ' Both "." and "," become the culture separator. The TryParse result is ignored, so
        ' unparseable text returns 0.
        Double.TryParse(Replace(Replace(doublestring, ".", dec), ",", dec), d)
        Return d
    End Function

    Public Function GetMethodName() As String
        ' Frame 1 is the caller's frame, so the result is the name of the method that called
        ' GetMethodName.
        Dim frame = New StackFrame(1)
        Return frame.GetMethod.Name
    End Function

End Module
End Namespace
