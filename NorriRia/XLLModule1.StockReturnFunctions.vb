' Excel worksheet functions that fetch a stock's return from the add-in's web API, either over a
' fixed trailing window or between two dates the caller gives, plus helpers that inspect the
' calling cell. Each return function checks the symbol, then the licence, and builds a URL of the
' form base & "StockReturn/" & symbol & "/" & start & "/" & end. It appends the suffix chosen by
' StockReturnModeSuffix, fetches the text with WebClientAlternative_string and returns what
' GeneralFunctions.FormatResult makes of it. StockReturnModeSuffix relies on TryReadFlag to turn
' the loosely typed Annualized argument into a Boolean, and returns Nothing for any combination
' the functions reject with InvalidReturnModeMessage. The caller-cell helpers compare the calling
' range with Excel's active cell, so ShowOverwriteWarningIfNeeded prompts only when the calling
' formula sits in the active cell.
Imports System.Runtime.InteropServices

Imports QuoteMedia
Imports AddinExpress
Imports norriria.WebBrowserHelper
Imports AddinExpress.MSO
Imports RestSharp
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports System.Reflection
Imports tw = Tweetinvi
Imports System.Web

Imports NorriRia.Common.Util


Partial Public Class XLLModule1
    Inherits ADXXLLModule

    Friend Partial Class XLLContainer


        ''' <summary>
        ''' Returns the stock return for a window ending yesterday, 30 days long. Possible results
        ''' are "NA" for a rejected symbol or any exception, msg when the licence is invalid,
        ''' InvalidReturnModeMessage for an unusable TypeOfReturn/Annualized pair, and otherwise
        ''' FormatResult's output.
        ''' </summary>
        Public Shared Function StockReturnThirtyDays(Symbol As String,
                                   Optional TypeOfReturn As String = "",
                                   Optional ByVal Annualized As Object = False) As Object

            ' The symbol is checked before the licence, so a rejected symbol yields "NA" even when
            ' no valid licence is present.
            If (ExcelHelper.CheckSymbol(Symbol) = False) Then
                Return "NA"
            End If

            Dim wb As System.Net.WebClient
            Dim funcresult As String

            ' Start is today minus 31 days and end is today minus 1, so the two dates are 30 days
            ' apart and today itself is excluded.
            Dim startdate = Today.AddDays(-31)
            Dim enddate = Today.AddDays(-1)


            wb = New System.Net.WebClient

            ' A failed licence check returns msg and skips any request.
            If Not Licensing.IsLicenseValid Then
                Return msg
            End If

            Try
                ' Date parts are joined without zero padding, so month 3 and day 5 of year Y
                ' render as "Y-3-5".
                Dim rawurl As String = publicvars.mainurlforapisetting & "StockReturn/" & Symbol.Trim & "/" & Year(startdate) & "-" & Month(startdate) & "-" & Day(startdate) _
                  & "/" & Year(enddate) & "-" & Month(enddate) & "-" & Day(enddate)

                ' Nothing and an empty string mean different things here: Nothing rejects the
                ' arguments, while "" means the URL gets no suffix. That is why the test is Is
                ' Nothing and not an emptiness check.
                Dim modeSuffix As String = StockReturnModeSuffix(TypeOfReturn, Annualized)
                If modeSuffix Is Nothing Then
                    Return InvalidReturnModeMessage
                End If
                rawurl &= modeSuffix

                ' The request runs inside the Try, so a network or server failure falls through to
                ' the Catch below.
                funcresult = WebClientAlternative_string(rawurl, True, True)

                Return GeneralFunctions.FormatResult(funcresult)


            Catch ex As Exception
                ' Any exception while building the URL, fetching or formatting becomes the text
                ' "NA" rather than an Excel error value.
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same flow as StockReturnThirtyDays, with a window from today minus 91 to today minus 1,
        ''' which is 90 days.
        ''' </summary>
        Public Shared Function StockReturnThreeMonths(Symbol As String,
                                    Optional TypeOfReturn As String = "",
                                   Optional ByVal Annualized As Object = False) As Object

            If (ExcelHelper.CheckSymbol(Symbol) = False) Then
                Return "NA"
            End If

            Dim wb As System.Net.WebClient
            Dim funcresult As String

            Dim startdate = Today.AddDays(-91)
            Dim enddate = Today.AddDays(-1)


            wb = New System.Net.WebClient

            If Not Licensing.IsLicenseValid Then
                Return msg
            End If

            Try


                Dim rawurl As String = publicvars.mainurlforapisetting & "StockReturn/" & Symbol.Trim & "/" & Year(startdate) & "-" & Month(startdate) & "-" & Day(startdate) _
                  & "/" & Year(enddate) & "-" & Month(enddate) & "-" & Day(enddate)

                Dim modeSuffix As String = StockReturnModeSuffix(TypeOfReturn, Annualized)
                If modeSuffix Is Nothing Then
                    Return InvalidReturnModeMessage
                End If
                rawurl &= modeSuffix

                funcresult = WebClientAlternative_string(rawurl, True, True)

                Return GeneralFunctions.FormatResult(funcresult)


            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same flow as StockReturnThirtyDays, with a window from today minus 181 to today minus 1,
        ''' which is 180 days.
        ''' </summary>
        Public Shared Function StockReturnSixMonths(Symbol As String,
                                    Optional TypeOfReturn As String = "",
                                   Optional ByVal Annualized As Object = False) As Object

            If (ExcelHelper.CheckSymbol(Symbol) = False) Then
                Return "NA"
            End If

            Dim wb As System.Net.WebClient
            Dim funcresult As String

            Dim startdate = Today.AddDays(-181)
            Dim enddate = Today.AddDays(-1)


            wb = New System.Net.WebClient

            If Not Licensing.IsLicenseValid Then
                Return msg
            End If

            Try
                Dim rawurl As String = publicvars.mainurlforapisetting & "StockReturn/" & Symbol.Trim & "/" & Year(startdate) & "-" & Month(startdate) & "-" & Day(startdate) _
                  & "/" & Year(enddate) & "-" & Month(enddate) & "-" & Day(enddate)

                Dim modeSuffix As String = StockReturnModeSuffix(TypeOfReturn, Annualized)
                If modeSuffix Is Nothing Then
                    Return InvalidReturnModeMessage
                End If
                rawurl &= modeSuffix

                funcresult = WebClientAlternative_string(rawurl, True, True)

                Return GeneralFunctions.FormatResult(funcresult)


            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same flow as StockReturnThirtyDays, with a window from today minus 271 to today minus 1,
        ''' which is 270 days.
        ''' </summary>
        Public Shared Function StockReturnNineMonths(Symbol As String,
                                    Optional TypeOfReturn As String = "",
                                   Optional ByVal Annualized As Object = False) As Object

            If (ExcelHelper.CheckSymbol(Symbol) = False) Then
                Return "NA"
            End If

            Dim wb As System.Net.WebClient
            Dim funcresult As String

            Dim startdate = Today.AddDays(-271)
            Dim enddate = Today.AddDays(-1)


            wb = New System.Net.WebClient

            If Not Licensing.IsLicenseValid Then
                Return msg
            End If

            Try
                Dim rawurl As String = publicvars.mainurlforapisetting & "StockReturn/" & Symbol.Trim & "/" & Year(startdate) & "-" & Month(startdate) & "-" & Day(startdate) _
                  & "/" & Year(enddate) & "-" & Month(enddate) & "-" & Day(enddate)

                Dim modeSuffix As String = StockReturnModeSuffix(TypeOfReturn, Annualized)
                If modeSuffix Is Nothing Then
                    Return InvalidReturnModeMessage
                End If
                rawurl &= modeSuffix

                funcresult = WebClientAlternative_string(rawurl, True, True)

                Return GeneralFunctions.FormatResult(funcresult)


            Catch ex As Exception
                Return "NA"
            End Try
        End Function


        ''' <summary>
        ''' Same flow as StockReturnThirtyDays, with a window from today minus 366 to today minus 1.
        ''' That is a fixed 365 days, regardless of whether a leap day falls inside it.
        ''' </summary>
        Public Shared Function StockReturnOneYear(Symbol As String,
                                    Optional TypeOfReturn As String = "",
                                   Optional ByVal Annualized As Object = False) As Object

            If (ExcelHelper.CheckSymbol(Symbol) = False) Then
                Return "NA"
            End If

            Dim wb As System.Net.WebClient
            Dim funcresult As String

            Dim startdate = Today.AddDays(-366)
            Dim enddate = Today.AddDays(-1)


            wb = New System.Net.WebClient

            If Not Licensing.IsLicenseValid Then
                Return msg
            End If

            Try
                Dim rawurl As String = publicvars.mainurlforapisetting & "StockReturn/" & Symbol.Trim & "/" & Year(startdate) & "-" & Month(startdate) & "-" & Day(startdate) _
                   & "/" & Year(enddate) & "-" & Month(enddate) & "-" & Day(enddate)

                Dim modeSuffix As String = StockReturnModeSuffix(TypeOfReturn, Annualized)
                If modeSuffix Is Nothing Then
                    Return InvalidReturnModeMessage
                End If
                rawurl &= modeSuffix

                funcresult = WebClientAlternative_string(rawurl, True, True)

                Return GeneralFunctions.FormatResult(funcresult)

            Catch ex As Exception
                Return "NA"
            End Try
        End Function


        ''' <summary>
        ''' Same flow as StockReturnThirtyDays, with a window from today minus 731 to today minus 1,
        ''' a fixed 730 days.
        ''' </summary>
        Public Shared Function StockReturnTwoYears(Symbol As String,
                                    Optional TypeOfReturn As String = "",
                                   Optional ByVal Annualized As Object = False) As Object

            If (ExcelHelper.CheckSymbol(Symbol) = False) Then
                Return "NA"
            End If

            Dim wb As System.Net.WebClient
            Dim funcresult As String

            Dim startdate = Today.AddDays(-731)
            Dim enddate = Today.AddDays(-1)


            wb = New System.Net.WebClient

            If Not Licensing.IsLicenseValid Then
                Return msg
            End If

            Try
                Dim rawurl As String = publicvars.mainurlforapisetting & "StockReturn/" & Symbol.Trim & "/" & Year(startdate) & "-" & Month(startdate) & "-" & Day(startdate) _
               & "/" & Year(enddate) & "-" & Month(enddate) & "-" & Day(enddate)

                Dim modeSuffix As String = StockReturnModeSuffix(TypeOfReturn, Annualized)
                If modeSuffix Is Nothing Then
                    Return InvalidReturnModeMessage
                End If
                rawurl &= modeSuffix

                funcresult = WebClientAlternative_string(rawurl, True, True)

                Return GeneralFunctions.FormatResult(funcresult)


            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same flow as StockReturnThirtyDays, with a window from today minus 1096 to today minus
        ''' 1, a fixed 1095 days.
        ''' </summary>
        Public Shared Function StockReturnThreeYears(Symbol As String,
                                    Optional TypeOfReturn As String = "",
                                   Optional ByVal Annualized As Object = False) As Object

            If (ExcelHelper.CheckSymbol(Symbol) = False) Then
                Return "NA"
            End If

            Dim wb As System.Net.WebClient
            Dim funcresult As String

            Dim startdate = Today.AddDays(-1096)
            Dim enddate = Today.AddDays(-1)


            wb = New System.Net.WebClient

            If Not Licensing.IsLicenseValid Then
                Return msg
            End If

            Try
                Dim rawurl As String = publicvars.mainurlforapisetting & "StockReturn/" & Symbol.Trim & "/" & Year(startdate) & "-" & Month(startdate) & "-" & Day(startdate) _
               & "/" & Year(enddate) & "-" & Month(enddate) & "-" & Day(enddate)

                Dim modeSuffix As String = StockReturnModeSuffix(TypeOfReturn, Annualized)
                If modeSuffix Is Nothing Then
                    Return InvalidReturnModeMessage
                End If
                rawurl &= modeSuffix

                funcresult = WebClientAlternative_string(rawurl, True, True)

                Return GeneralFunctions.FormatResult(funcresult)


            Catch ex As Exception
                Return "NA"
            End Try
        End Function


        ''' <summary>
        ''' Same flow as StockReturnThirtyDays, with a window from today minus 1826 to today minus
        ''' 1, a fixed 1825 days.
        ''' </summary>
        Public Shared Function StockReturnFiveYears(Symbol As String,
                                    Optional TypeOfReturn As String = "",
                                   Optional ByVal Annualized As Object = False) As Object

            If (ExcelHelper.CheckSymbol(Symbol) = False) Then
                Return "NA"
            End If

            Dim wb As System.Net.WebClient
            Dim funcresult As String

            Dim startdate = Today.AddDays(-1826)
            Dim enddate = Today.AddDays(-1)


            wb = New System.Net.WebClient

            If Not Licensing.IsLicenseValid Then
                Return msg
            End If

            Try
                Dim rawurl As String = publicvars.mainurlforapisetting & "StockReturn/" & Symbol.Trim & "/" & Year(startdate) & "-" & Month(startdate) & "-" & Day(startdate) _
                & "/" & Year(enddate) & "-" & Month(enddate) & "-" & Day(enddate)

                Dim modeSuffix As String = StockReturnModeSuffix(TypeOfReturn, Annualized)
                If modeSuffix Is Nothing Then
                    Return InvalidReturnModeMessage
                End If
                rawurl &= modeSuffix

                funcresult = WebClientAlternative_string(rawurl, True, True)

                Return GeneralFunctions.FormatResult(funcresult)


            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same flow as the fixed-window functions, but the URL takes StartDate and EndDate exactly
        ''' as passed, in that order, with no reordering or range check here.
        ''' </summary>
        Public Shared Function StockReturnCustomDates(Symbol As String,
                                        StartDate As Date,
                                       EndDate As Date,
                                    Optional TypeOfReturn As String = "",
                                   Optional ByVal Annualized As Object = False) As Object

            If (ExcelHelper.CheckSymbol(Symbol) = False) Then
                Return "NA"
            End If

            Dim wb As System.Net.WebClient
            Dim funcresult As String

            wb = New System.Net.WebClient

            If Not Licensing.IsLicenseValid Then
                Return msg
            End If

            Try
                Dim rawurl As String = publicvars.mainurlforapisetting & "StockReturn/" & Symbol.Trim & "/" & Year(StartDate) & "-" & Month(StartDate) & "-" & Day(StartDate) _
                 & "/" & Year(EndDate) & "-" & Month(EndDate) & "-" & Day(EndDate)

                Dim modeSuffix As String = StockReturnModeSuffix(TypeOfReturn, Annualized)
                If modeSuffix Is Nothing Then
                    Return InvalidReturnModeMessage
                End If
                rawurl &= modeSuffix

                funcresult = WebClientAlternative_string(rawurl, True, True)

                Return GeneralFunctions.FormatResult(funcresult)


            Catch ex As Exception
                Return "NA"
            End Try
        End Function


        ''' <summary>
        ''' Maps TypeOfReturn and Annualized to the URL suffix. It returns "" for no suffix, a
        ''' string starting with "/" for a mode, or Nothing when the pair cannot be used.
        ''' </summary>
        Private Shared Function StockReturnModeSuffix(typeOfReturn As String, annualized As Object) As String
            Dim annualizedFlag As Boolean
            ' An Annualized value TryReadFlag cannot read, such as an Excel error or the text
            ' "maybe", rejects the whole call.
            If Not TryReadFlag(annualized, annualizedFlag) Then
                Return Nothing
            End If

            If Not annualizedFlag Then
                ' When not annualized, TypeOfReturn is appended as given, untrimmed and with its
                ' case kept. For example, "Price" becomes "/Price", and an empty or missing value
                ' adds nothing.
                Return If(String.IsNullOrEmpty(typeOfReturn), "", "/" & typeOfReturn)
            End If

            ' When annualized, the type is trimmed and lowercased before matching, so " Price "
            ' with Annualized TRUE gives "/annualized_price".
            Select Case (If(typeOfReturn, "")).Trim().ToLowerInvariant()
                ' A blank type and the plain words "total" and "return" all map to the annualized
                ' total mode.
                Case "", "total", "return"
                    Return "/annualized_total"
                Case "price"
                    Return "/annualized_price"
                ' Values already naming an annualized mode pass through in their normalised form,
                ' so "Annualized_Total" becomes "/annualized_total" and is not doubled up.
                Case "annualized", "annualized_total", "annualized_price"
                    Return "/" & (If(typeOfReturn, "")).Trim().ToLowerInvariant()
                Case Else
                    ' Any other type with Annualized set, for example "dividend", returns Nothing,
                    ' and the callers then return InvalidReturnModeMessage.
                    Return Nothing
            End Select
        End Function

        ''' <summary>
        ''' Reads a cell argument as a Boolean. The Boolean result says whether the value was
        ''' understood, and flag carries the reading. flag is reset to False first, so every failing
        ''' path also leaves it False.
        ''' </summary>
        Private Shared Function TryReadFlag(value As Object, ByRef flag As Boolean) As Boolean
            flag = False
            ' An omitted or empty argument counts as a successful False. This is what lets
            ' Annualized default to not annualized when the cell is blank.
            If value Is Nothing OrElse TypeOf value Is DBNull OrElse TypeOf value Is Missing Then
                Return True
            End If
            ' An Excel error passed in, such as #N/A from a referenced cell, is reported as
            ' unreadable and not as False.
            If TypeOf value Is ADXExcelError Then
                Return False
            End If
            If TypeOf value Is Boolean Then
                flag = CBool(value)
                Return True
            End If
            ' Strings are tested before IsNumeric, so only the listed texts are accepted. A string
            ' such as "2" is rejected even though a numeric 2 would read as True.
            If TypeOf value Is String Then
                Select Case CStr(value).Trim().ToUpperInvariant()
                    Case "", "FALSE", "0", "NO"
                        Return True
                    Case "TRUE", "1", "YES"
                        flag = True
                        Return True
                End Select
                Return False
            End If
            If IsNumeric(value) Then
                ' Any non-zero number reads as True, so 2.5 and -1 give True and only 0 gives
                ' False.
                flag = (CDbl(value) <> 0)
                Return True
            End If
            ' Any other type, such as a date or a range object, is treated as unreadable.
            Return False
        End Function

        ''' <summary>
        ''' Reports whether the formula calling this function is the one in Excel's active cell. The
        ''' match is by formula text, so another cell holding the same formula text also counts. A
        ''' missing caller, a missing active cell or any COM failure gives False.
        ''' </summary>
        Shared Function IsCallerActiveCell() As Boolean
            Try
                Dim callerRange As Object = GetCallerAddress()
                If callerRange Is Nothing Then Return False
                Dim activeCell = AddinModule.CurrentInstance.ExcelApp.ActiveCell
                If activeCell Is Nothing Then Return False
                ' A blank active cell is treated as no match, so an empty formula cannot equal an
                ' empty caller formula.
                If String.IsNullOrWhiteSpace(activeCell.Formula) Then Return False
                Return activeCell.Formula = callerRange.Formula
            Catch
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Returns the value currently stored in the calling cell, which is the result it held
        ''' before this recalculation. It returns Nothing when there is no caller or reading it
        ''' throws.
        ''' </summary>
        Shared Function GetCallerCachedValue() As Object
            Try
                Dim callerRange As Object = GetCallerAddress()
                If callerRange IsNot Nothing Then Return callerRange.Value
            Catch
            End Try
            Return Nothing
        End Function

        ''' <summary>
        ''' Returns True when the caller may go ahead and False only when the user declines the
        ''' prompt.
        ''' </summary>
        Private Shared Function ShowOverwriteWarningIfNeeded() As Boolean
            ' Calls not made from the active cell skip the prompt entirely and proceed.
            If Not IsCallerActiveCell() Then Return True
            ' The user setting can turn off the prompt, in which case the call always proceeds.
            If My.Settings.qm_show_data_replace_warning Then
                ' Only an explicit No stops the operation. Yes, or any other result, falls through
                ' to True.
                If MsgBox("This function will overwrite the cells below the active cell with results and there is no Undo. Do you wish to continue?" & vbCrLf & vbCrLf & "To disable this warning, go to NorriRia Settings > Data Sources > QuoteMedia and uncheck the warning option.", MsgBoxStyle.YesNo, "NorriRia") = MsgBoxResult.No Then
                    Return False
                End If
            End If
            Return True
        End Function

    End Class
End Class
