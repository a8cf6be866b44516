Imports System.Runtime.InteropServices
Imports AddinExpress.MSO
Imports System.Data.OleDb
Imports System.Math
Imports Newtonsoft.Json

Partial Public Class XLLModule1
    Inherits ADXXLLModule

    Partial Friend Class XLLContainer

        ''' <summary>
        ''' Returns a Double when the service answers with numeric text, the service's own text when
        ''' it does not, and "NA" when the symbol check fails or any step throws. It sends property
        ''' code INTCOVCONTOP. The remaining functions in this class follow the same steps and
        ''' differ only in that code.
        ''' </summary>
        Public Shared Function hf_Interest_Coverage_from_Continuing_Operations(ByVal [Symbol] As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional TTM As String = "") As Object
            ' This check runs outside the Try. A symbol that fails it returns "NA" with no license
            ' check and no request, but an exception thrown here is not caught by this function.
            If ExcelHelper.CheckSymbol([Symbol]) = False Then Return "NA"
            ' Returning Object lets one function give Excel a Double, the service's text, msg or
            ' "NA". The Try starts here so that every step after the symbol check shares the
            ' single Catch at the end.
            Try
                ' The license is checked before any request is built, so an unlicensed cell never
                ' reaches the service.
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                ' fieldCode is the only value that differs between the functions of this class. It
                ' is passed to ToFindString and also written as the third URL segment, so both
                ' uses always carry the same code.
                Dim fieldCode = "INTCOVCONTOP"
                ' ToFindString receives the quarter exactly as passed, before the blank-quarter
                ' default below is applied. Moving that default above this call would change what
                ' ToFindString sees. TTM reaches the URL only through this value.
                Dim findString As String = ToFindString(fieldCode, [Symbol].ToUpper(), quarter, TTM)
                ' The empty start value is never sent, because the assignment below overwrites it
                ' on every path that reaches the request.
                Dim requestUrl As String = ""
                ' An omitted argument takes the declared default "1", but an explicitly empty
                ' quarter becomes "2" for the URL. For example, =hf_...("X","2020") requests
                ' quarter 1, while =hf_...("X","2020","") requests quarter 2.
                If quarter = "" Then quarter = "2"
                ' Only the last three characters of findString are sent. A shorter string is sent
                ' whole. Symbol is used here as typed, not upper-cased. The values are joined
                ' without encoding, so each must form a single path segment. For example, symbol
                ' X, year 2020 and quarter 2 give the path
                ' getFundamentalValue/X/INTCOVCONTOP/<last 3 of findString>/2020/2.
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                ' The reply goes through GeneralFunctions.normalizeDecimalSeparator before
                ' anything reads it. The IsNumeric test and CDbl below therefore see the
                ' normalized text, not the raw reply from getURLString.
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                ' Numeric text is converted so that Excel can treat the cell as a number. Any
                ' other reply, such as a service message, is passed to the cell unchanged.
                If IsNumeric(replyText) Then
                    ' IsNumeric and CDbl both parse under the current culture, so text that passes
                    ' the test converts here. If CDbl throws anyway, the Catch turns that into
                    ' "NA" instead of an Excel error.
                    Return CDbl(replyText)
                Else
                    ' A non-numeric reply, an empty one included, reaches the cell as a String. A
                    ' formula such as =A1*2 on that cell then gives #VALUE! rather than treating
                    ' it as zero.
                    Return replyText
                End If
            Catch ex As Exception
                ' Every failure inside the Try, including a null symbol at ToUpper, ends as "NA".
                ' Such a cell looks the same as one whose symbol failed the check above.
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same steps as hf_Interest_Coverage_from_Continuing_Operations, with property code
        ''' INCPEREMP.
        ''' </summary>
        Public Shared Function hf_Income_per_Employee(ByVal [Symbol] As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional TTM As String = "") As Object
            ' CheckSymbol gets the symbol exactly as typed, before any upper-casing. Its False
            ' result returns before the license check, so a rejected symbol shows "NA" even when
            ' the license is invalid.
            If ExcelHelper.CheckSymbol([Symbol]) = False Then Return "NA"
            Try
                ' An invalid Type4 license returns msg rather than "NA". This lets a cell show a
                ' license problem apart from a rejected symbol or a failed request.
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                Dim fieldCode = "INCPEREMP"
                ' Only ToFindString sees the upper-cased symbol. For symbol xyz it receives XYZ,
                ' while the URL built below still carries xyz.
                Dim findString As String = ToFindString(fieldCode, [Symbol].ToUpper(), quarter, TTM)
                Dim requestUrl As String = ""
                ' This function checks quarter only for the empty string. Any other text, such as
                ' 4 or Q4, is placed in the URL as typed once ToFindString has returned.
                If quarter = "" Then quarter = "2"
                ' With symbol xyz, year 2019 and quarter omitted, the path becomes
                ' getFundamentalValue/xyz/INCPEREMP/<last 3 of findString>/2019/1.
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                ' This Catch also covers the license check, so an exception thrown by
                ' IsLicenseNotValid shows "NA" rather than msg.
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same steps as the first function in this class, sending property code NETINC.
        ''' </summary>
        Public Shared Function hf_Net_Income_Loss(ByVal [Symbol] As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional TTM As String = "") As Object
            If ExcelHelper.CheckSymbol([Symbol]) = False Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                ' NETINC goes to ToFindString together with the upper-cased symbol, the raw
                ' quarter and TTM. Those four values are the only inputs to findString in this
                ' function.
                Dim fieldCode = "NETINC"
                Dim findString As String = ToFindString(fieldCode, [Symbol].ToUpper(), quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                ' Year is neither checked nor defaulted in this function. An empty year leaves an
                ' empty segment, so symbol xyz with quarter omitted gives
                ' getFundamentalValue/xyz/NETINC/<last 3 of findString>//1.
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                ' The numeric test looks at the whole reply text. A reply that IsNumeric rejects,
                ' for example one with a unit written after the number, is returned as text and
                ' not as a number.
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Follows the shared pattern with property code SALEPERINVEN. The blank-quarter default to
        ''' "2" still comes after ToFindString.
        ''' </summary>
        Public Shared Function hf_Sales_per_Dollar_Inventory(ByVal [Symbol] As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional TTM As String = "") As Object
            If ExcelHelper.CheckSymbol([Symbol]) = False Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                Dim fieldCode = "SALEPERINVEN"
                ' TTM is handed to ToFindString without any check here. When the cell omits it,
                ' ToFindString receives the declared default, the empty string.
                Dim findString As String = ToFindString(fieldCode, [Symbol].ToUpper(), quarter, TTM)
                Dim requestUrl As String = ""
                ' quarter is a ByVal parameter, so this replacement changes only the local copy
                ' and nothing the caller holds.
                If quarter = "" Then quarter = "2"
                ' For example, symbol xyz, year 2021 and an empty quarter give
                ' getFundamentalValue/xyz/SALEPERINVEN/<last 3 of findString>/2021/2, although
                ' ToFindString received the empty quarter.
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Shared pattern, property code CURRASSPS. Numeric replies are returned as Double and
        ''' other text is returned unchanged.
        ''' </summary>
        Public Shared Function hf_Current_Assets_per_Share(ByVal [Symbol] As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional TTM As String = "") As Object
            If ExcelHelper.CheckSymbol([Symbol]) = False Then Return "NA"
            Try
                ' msg is defined outside this function and is returned unchanged, so every
                ' unlicensed cell using this class shows whatever msg holds at that moment.
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                Dim fieldCode = "CURRASSPS"
                Dim findString As String = ToFindString(fieldCode, [Symbol].ToUpper(), quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                ' publicvars.mainurlforapisetting is read on every call, and no separator is added
                ' after it. It must already end where getFundamentalValue/ can follow directly,
                ' and changing it moves every later request from this class.
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    ' After normalization, a reply such as 1.25 becomes the Double 1.25, which
                    ' Excel formats, sums and compares like any typed number.
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Shared pattern with property code PREFSECSUB. It requires the Type4 subscription, like
        ''' the rest of the class.
        ''' </summary>
        Public Shared Function hf_Preferred_Securities_of_Subsidiary_Trust(ByVal [Symbol] As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional TTM As String = "") As Object
            If ExcelHelper.CheckSymbol([Symbol]) = False Then Return "NA"
            Try
                ' Each function names its own license level, and all in this class pass Type4.
                ' Changing the level for the class therefore means changing it in every function.
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                Dim fieldCode = "PREFSECSUB"
                Dim findString As String = ToFindString(fieldCode, [Symbol].ToUpper(), quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                ' For symbol xyz, year 2018 and quarter 3, the path ends PREFSECSUB/<last 3 of
                ' findString>/2018/3. The quarter stays as typed because it is not empty.
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                ' Nothing in this function keeps the reply, so each recalculation of a cell that
                ' uses it calls getURLString again with the same URL.
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Shared pattern, property code LOWPE. An empty quarter is sent as 2 and an omitted one as
        ''' 1.
        ''' </summary>
        Public Shared Function hf_Low_Price_Earnings_Ratio(ByVal [Symbol] As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional TTM As String = "") As Object
            If ExcelHelper.CheckSymbol([Symbol]) = False Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                Dim fieldCode = "LOWPE"
                ' The quarter passed here is the raw argument. It is "1" when the cell omits it
                ' and otherwise the typed text, including an empty string that becomes "2" only
                ' afterwards.
                Dim findString As String = ToFindString(fieldCode, [Symbol].ToUpper(), quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                ' For symbol xyz, year 2020 and quarter 4, the path ends LOWPE/<last 3 of
                ' findString>/2020/4.
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Shared pattern with property code DECINV. Any exception inside the Try yields "NA".
        ''' </summary>
        Public Shared Function hf_Increase_Decrease_in_Inventories(ByVal [Symbol] As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional TTM As String = "") As Object
            If ExcelHelper.CheckSymbol([Symbol]) = False Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                Dim fieldCode = "DECINV"
                Dim findString As String = ToFindString(fieldCode, [Symbol].ToUpper(), quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                ' For symbol xyz and year 2017 with quarter omitted, the path ends DECINV/<last 3
                ' of findString>/2017/1.
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    ' A negative numeric reply such as -350 passes IsNumeric and is returned as
                    ' the Double -350, so its sign carries into the cell.
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Shared pattern, property code ADVERT. Only the last three characters of ToFindString's
        ''' result enter the URL.
        ''' </summary>
        Public Shared Function hf_Advertising(ByVal [Symbol] As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional TTM As String = "") As Object
            If ExcelHelper.CheckSymbol([Symbol]) = False Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                Dim fieldCode = "ADVERT"
                Dim findString As String = ToFindString(fieldCode, [Symbol].ToUpper(), quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                ' If findString were twelve characters long, only its characters ten to twelve
                ' would enter the URL. The first nine never reach the service, whatever
                ' ToFindString put there.
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Shared pattern with property code PRCIND.
        ''' </summary>
        Public Shared Function hf_Price_Indicator(ByVal [Symbol] As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional TTM As String = "") As Object
            If ExcelHelper.CheckSymbol([Symbol]) = False Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                Dim fieldCode = "PRCIND"
                Dim findString As String = ToFindString(fieldCode, [Symbol].ToUpper(), quarter, TTM)
                Dim requestUrl As String = ""
                ' An explicit 2 and an empty quarter produce the same URL from this point on, so
                ' the result cannot show which of the two the user typed.
                If quarter = "" Then quarter = "2"
                ' For symbol xyz, year 2016 and an empty quarter, the path ends PRCIND/<last 3 of
                ' findString>/2016/2.
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Shared pattern with property code REVPERINVCAP.
        ''' </summary>
        Public Shared Function hf_Revenue_per_Dollar_Invested_Capital(ByVal [Symbol] As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional TTM As String = "") As Object
            If ExcelHelper.CheckSymbol([Symbol]) = False Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                Dim fieldCode = "REVPERINVCAP"
                ' ToFindString is called in full even though only three of its characters are
                ' used. Any exception it throws ends in the Catch below as "NA".
                Dim findString As String = ToFindString(fieldCode, [Symbol].ToUpper(), quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                ' With symbol xyz, year 2022 and quarter 1, the path ends REVPERINVCAP/<last 3 of
                ' findString>/2022/1.
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Shared pattern with property code LTDEBTTOTCAP.
        ''' </summary>
        Public Shared Function hf_Long_Term_Debt_to_Total_Capital(ByVal [Symbol] As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional TTM As String = "") As Object
            If ExcelHelper.CheckSymbol([Symbol]) = False Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                Dim fieldCode = "LTDEBTTOTCAP"
                Dim findString As String = ToFindString(fieldCode, [Symbol].ToUpper(), quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                ' For symbol xyz, year 2015 and an empty quarter, the path ends LTDEBTTOTCAP/<last
                ' 3 of findString>/2015/2.
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                ' A reply such as 0.42 becomes the Double 0.42. No scaling happens here, so
                ' showing it as a percentage is left to cell formatting.
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Shared pattern, property code CURRLIAPS.
        ''' </summary>
        Public Shared Function hf_Current_Liabilities_per_Share(ByVal [Symbol] As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional TTM As String = "") As Object
            If ExcelHelper.CheckSymbol([Symbol]) = False Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                Dim fieldCode = "CURRLIAPS"
                Dim findString As String = ToFindString(fieldCode, [Symbol].ToUpper(), quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                ' For symbol xyz, year 2014 and quarter 3, the path ends CURRLIAPS/<last 3 of
                ' findString>/2014/3.
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    ' The text returned here is whatever normalizeDecimalSeparator produced, which
                    ' need not be the exact reply from getURLString.
                    Return replyText
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Shared pattern with property code RAWMAT.
        ''' </summary>
        Public Shared Function hf_Raw_Materials(ByVal [Symbol] As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional TTM As String = "") As Object
            If ExcelHelper.CheckSymbol([Symbol]) = False Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                Dim fieldCode = "RAWMAT"
                Dim findString As String = ToFindString(fieldCode, [Symbol].ToUpper(), quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                ' For symbol xyz and year 2013 with quarter omitted, the path ends RAWMAT/<last 3
                ' of findString>/2013/1.
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Shared pattern, property code CASHDISINV.
        ''' </summary>
        Public Shared Function hf_Cash_from_Disc_Investing_Activities(ByVal [Symbol] As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional TTM As String = "") As Object
            If ExcelHelper.CheckSymbol([Symbol]) = False Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                Dim fieldCode = "CASHDISINV"
                Dim findString As String = ToFindString(fieldCode, [Symbol].ToUpper(), quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                ' A symbol typed as Xyz reaches ToFindString as XYZ but the path as Xyz, giving
                ' getFundamentalValue/Xyz/CASHDISINV/<last 3 of findString>/<year>/<quarter>.
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Shared pattern with property code WORKINPROG.
        ''' </summary>
        Public Shared Function hf_Work_in_Progress(ByVal [Symbol] As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional TTM As String = "") As Object
            If ExcelHelper.CheckSymbol([Symbol]) = False Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                Dim fieldCode = "WORKINPROG"
                Dim findString As String = ToFindString(fieldCode, [Symbol].ToUpper(), quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                ' For symbol xyz, year 2012 and quarter 2, the path ends WORKINPROG/<last 3 of
                ' findString>/2012/2, the same as with an empty quarter.
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    ' A reply of 0 becomes the Double 0, so in the cell it is distinct from a
                    ' non-numeric reply, which arrives as text.
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Shared pattern, property code PURLTINV.
        ''' </summary>
        Public Shared Function hf_Purchase_of_Long_Term_Investments(ByVal [Symbol] As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional TTM As String = "") As Object
            If ExcelHelper.CheckSymbol([Symbol]) = False Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                Dim fieldCode = "PURLTINV"
                Dim findString As String = ToFindString(fieldCode, [Symbol].ToUpper(), quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                ' For symbol xyz, year 2011 and quarter 4, the path ends PURLTINV/<last 3 of
                ' findString>/2011/4.
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Shared pattern with property code PREFEQOUTSTK.
        ''' </summary>
        Public Shared Function hf_Preferred_Equity_Outside_Stock_Equity(ByVal [Symbol] As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional TTM As String = "") As Object
            If ExcelHelper.CheckSymbol([Symbol]) = False Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                Dim fieldCode = "PREFEQOUTSTK"
                Dim findString As String = ToFindString(fieldCode, [Symbol].ToUpper(), quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                ' For symbol xyz and year 2010 with quarter omitted, the path ends
                ' PREFEQOUTSTK/<last 3 of findString>/2010/1.
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Shared pattern, property code DEPSDISOP.
        ''' </summary>
        Public Shared Function hf_Diluted_EPS_from_Discontinued_Operations(ByVal [Symbol] As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional TTM As String = "") As Object
            If ExcelHelper.CheckSymbol([Symbol]) = False Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                Dim fieldCode = "DEPSDISOP"
                Dim findString As String = ToFindString(fieldCode, [Symbol].ToUpper(), quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                ' For symbol xyz, year 2019 and an empty quarter, the path ends DEPSDISOP/<last 3
                ' of findString>/2019/2.
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    ' A reply such as -0.05 converts to the Double -0.05. Small and negative
                    ' values pass through unchanged apart from the conversion.
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Shared pattern with property code NORMRETSTOCK.
        ''' </summary>
        Public Shared Function hf_Normalized_Return_on_Stock_Equity(ByVal [Symbol] As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional TTM As String = "") As Object
            If ExcelHelper.CheckSymbol([Symbol]) = False Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                Dim fieldCode = "NORMRETSTOCK"
                Dim findString As String = ToFindString(fieldCode, [Symbol].ToUpper(), quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                ' For symbol xyz, year 2020 and quarter 3, the path ends NORMRETSTOCK/<last 3 of
                ' findString>/2020/3.
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Shared pattern, property code NORMLOWPE. Changing the steps here without changing
        ''' hf_Low_Price_Earnings_Ratio would make the two functions handle quarter and TTM
        ''' differently.
        ''' </summary>
        Public Shared Function hf_Normalized_Low_Price_Earnings_Ratio(ByVal [Symbol] As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional TTM As String = "") As Object
            If ExcelHelper.CheckSymbol([Symbol]) = False Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                Dim fieldCode = "NORMLOWPE"
                Dim findString As String = ToFindString(fieldCode, [Symbol].ToUpper(), quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                ' For symbol xyz and year 2021 with quarter omitted, the path ends NORMLOWPE/<last
                ' 3 of findString>/2021/1. This matches hf_Low_Price_Earnings_Ratio except for the
                ' code segment.
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                ' As in every function here, ex is not read inside the Catch, so nothing about the
                ' failure reaches the cell beyond "NA".
                Return "NA"
            End Try
        End Function

    End Class
End Class
