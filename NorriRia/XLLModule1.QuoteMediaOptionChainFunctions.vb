' Excel worksheet functions that build QuoteMedia requests and return their results to the sheet
' through the shared publicvars.QuoteMedia client. QM_ListDynamic is the generic entry point: it
' collects up to fifteen name/value pairs, sets aside a Columns filter, and may switch the request
' from getOptionChain to getOptionQuotes. It then maps names to the API's casing, rewrites
' date-like values to yyyy-MM-dd and passes everything positionally to RequestListDataTable. It
' then standardizes option-chain columns and applies the Columns filter, in that order. The other
' functions are fixed-parameter wrappers over RequestList, RequestSortedList or
' RequestListDataTable. They differ in error handling: QM_ListDynamic returns the exception text,
' QM_GetOptionChainStructuredDynamic returns "NA", and the rest let exceptions propagate.
#Region "Imports"

Imports System.Runtime.InteropServices
Imports ADXAddinModule
Imports System.Data
Imports NorriRia.Common
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Imports System.Collections.Generic
Imports Microsoft.VisualBasic
Imports System.IO
Imports System.Net
Imports MathNet.Numerics.Statistics
Imports MathNet.Numerics.Statistics.Mcmc
Imports System.Linq
Imports NorriRia.Utilities
Imports NorriRia.Utilities.MCMC
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports DevExpress.XtraCharts
Imports System.Runtime.CompilerServices

#End Region


Partial Public Class XLLModule1

    Inherits AddinExpress.MSO.ADXXLLModule


    Partial Friend Class XLLContainer
        ''' <summary>
        ''' Unified function to call QuoteMedia list API using Data object.
        ''' </summary>
        ''' <param name="Method">QuoteMedia endpoint/method to call</param>
        Public Shared Function QM_ListDynamic(ByVal Method As String, Optional ByVal Arg1 As String = Nothing,
                Optional ByVal ArgVal1 As String = Nothing, Optional ByVal Arg2 As String = Nothing,
                Optional ByVal ArgVal2 As String = Nothing, Optional ByVal Arg3 As String = Nothing,
                Optional ByVal ArgVal3 As String = Nothing, Optional ByVal Arg4 As String = Nothing,
                Optional ByVal ArgVal4 As String = Nothing, Optional ByVal Arg5 As String = Nothing,
                Optional ByVal ArgVal5 As String = Nothing, Optional ByVal Arg6 As String = Nothing,
                Optional ByVal ArgVal6 As String = Nothing, Optional ByVal Arg7 As String = Nothing,
                Optional ByVal ArgVal7 As String = Nothing, Optional ByVal Arg8 As String = Nothing,
                Optional ByVal ArgVal8 As String = Nothing, Optional ByVal Arg9 As String = Nothing,
                Optional ByVal ArgVal9 As String = Nothing, Optional ByVal Arg10 As String = Nothing,
                Optional ByVal ArgVal10 As String = Nothing, Optional ByVal Arg11 As String = Nothing,
                Optional ByVal ArgVal11 As String = Nothing, Optional ByVal Arg12 As String = Nothing,
                Optional ByVal ArgVal12 As String = Nothing, Optional ByVal Arg13 As String = Nothing,
                Optional ByVal ArgVal13 As String = Nothing, Optional ByVal Arg14 As String = Nothing,
                Optional ByVal ArgVal14 As String = Nothing, Optional ByVal Arg15 As String = Nothing,
                Optional ByVal ArgVal15 As String = Nothing) As Object
            ' Any exception thrown below, including one from the QuoteMedia call or the
            ' post-processing steps, ends up as ex.Message in the cell instead of an Excel error
            ' value.
            Try
                Dim RequestName As String = Method
                ' ArgList is a flat list that alternates API parameter name and value. It always
                ' has an even count, and the dispatch below depends on that.
                Dim ArgList As New List(Of String)
                'Collect the non-empty argument name/value pairs

                Dim ArgTupleList As New List(Of Tuple(Of String, String))

                ' A pair is kept only when both its name and its value are non-empty, so a name
                ' with a blank value is dropped silently. Pairs keep their Arg1..Arg15 order. A
                ' name given twice is kept twice and sent twice.
                If Not String.IsNullOrEmpty(Arg1) AndAlso Not String.IsNullOrEmpty(ArgVal1) Then
                    ArgTupleList.Add(Tuple.Create(Arg1, ArgVal1))
                End If
                If Not String.IsNullOrEmpty(Arg2) AndAlso Not String.IsNullOrEmpty(ArgVal2) Then
                    ArgTupleList.Add(Tuple.Create(Arg2, ArgVal2))
                End If
                If Not String.IsNullOrEmpty(Arg3) AndAlso Not String.IsNullOrEmpty(ArgVal3) Then
                    ArgTupleList.Add(Tuple.Create(Arg3, ArgVal3))
                End If
                If Not String.IsNullOrEmpty(Arg4) AndAlso Not String.IsNullOrEmpty(ArgVal4) Then
                    ArgTupleList.Add(Tuple.Create(Arg4, ArgVal4))
                End If
                If Not String.IsNullOrEmpty(Arg5) AndAlso Not String.IsNullOrEmpty(ArgVal5) Then
                    ArgTupleList.Add(Tuple.Create(Arg5, ArgVal5))
                End If
                If Not String.IsNullOrEmpty(Arg6) AndAlso Not String.IsNullOrEmpty(ArgVal6) Then
                    ArgTupleList.Add(Tuple.Create(Arg6, ArgVal6))
                End If
                If Not String.IsNullOrEmpty(Arg7) AndAlso Not String.IsNullOrEmpty(ArgVal7) Then
                    ArgTupleList.Add(Tuple.Create(Arg7, ArgVal7))
                End If
                If Not String.IsNullOrEmpty(Arg8) AndAlso Not String.IsNullOrEmpty(ArgVal8) Then
                    ArgTupleList.Add(Tuple.Create(Arg8, ArgVal8))
                End If
                If Not String.IsNullOrEmpty(Arg9) AndAlso Not String.IsNullOrEmpty(ArgVal9) Then
                    ArgTupleList.Add(Tuple.Create(Arg9, ArgVal9))
                End If
                If Not String.IsNullOrEmpty(Arg10) AndAlso Not String.IsNullOrEmpty(ArgVal10) Then
                    ArgTupleList.Add(Tuple.Create(Arg10, ArgVal10))
                End If
                If Not String.IsNullOrEmpty(Arg11) AndAlso Not String.IsNullOrEmpty(ArgVal11) Then
                    ArgTupleList.Add(Tuple.Create(Arg11, ArgVal11))
                End If
                If Not String.IsNullOrEmpty(Arg12) AndAlso Not String.IsNullOrEmpty(ArgVal12) Then
                    ArgTupleList.Add(Tuple.Create(Arg12, ArgVal12))
                End If
                If Not String.IsNullOrEmpty(Arg13) AndAlso Not String.IsNullOrEmpty(ArgVal13) Then
                    ArgTupleList.Add(Tuple.Create(Arg13, ArgVal13))
                End If
                If Not String.IsNullOrEmpty(Arg14) AndAlso Not String.IsNullOrEmpty(ArgVal14) Then
                    ArgTupleList.Add(Tuple.Create(Arg14, ArgVal14))
                End If
                If Not String.IsNullOrEmpty(Arg15) AndAlso Not String.IsNullOrEmpty(ArgVal15) Then
                    ArgTupleList.Add(Tuple.Create(Arg15, ArgVal15))
                End If

                ' Extract Columns parameter before processing other arguments
                Dim ColumnsParam As String = Nothing
                ' Columns is matched without regard to case and never reaches the API. If it
                ' appears more than once, the last value wins because each match overwrites
                ' ColumnsParam.
                Dim FilteredArgTupleList As New List(Of Tuple(Of String, String))

                ' Because ArgTupleList is replaced by the filtered list, every later loop sees
                ' only the API-bound pairs.
                For Each kv In ArgTupleList
                    If kv.Item1.Equals("Columns", StringComparison.OrdinalIgnoreCase) Then
                        ColumnsParam = kv.Item2
                    Else
                        FilteredArgTupleList.Add(kv)
                    End If
                Next

                ArgTupleList = FilteredArgTupleList

                ' Check if this is option chain with expiration parameters
                Dim HasExpirationParams As Boolean = False
                ' The test ignores case, so "expireMin" or "EXPIRYDATES" both count. A plain
                ' "expire" pair does not trigger it.
                For Each kv In ArgTupleList
                    Dim Argument = kv.Item1.ToUpper()
                    If Argument = "EXPIREMIN" Or Argument = "EXPIREMAX" Or Argument = "EXPIRYDATE" Or Argument = "EXPIRYDATES" Then
                        HasExpirationParams = True
                        Exit For
                    End If
                Next

                ' For option chain with expiration dates, use getOptionQuotes instead of getOptionChain
                ' getOptionChain ignores expiry parameters and always returns options at the earliest expiry
                ' getOptionQuotes properly filters by expiration dates
                If Method.ToUpper() = "GETOPTIONCHAIN" AndAlso HasExpirationParams Then
                    ' Only RequestName changes. Method itself is left as passed in.
                    RequestName = "getOptionQuotes"
                End If

                ' Each pair turns into a name and a value appended to ArgList in the original
                ' order.
                For Each kv In ArgTupleList
                    Dim Argument = kv.Item1
                    Dim ArgVal = kv.Item2
                    Dim ParamName = Argument ' Mapped to the API's parameter name below

                    ' Known names are recased to the API's spelling, so "STRIKEMIN", "strikemin"
                    ' and "StrikeMin" all become "strikeMin". Any name not listed, such as
                    ' "structured", passes through exactly as the user typed it.
                    Select Case Argument.ToUpper()
                        Case "EXPIREMIN"
                            ParamName = "expireMin"
                        Case "EXPIREMAX"
                            ParamName = "expireMax"
                        Case "STRIKEMIN"
                            ParamName = "strikeMin"
                        Case "STRIKEMAX"
                            ParamName = "strikeMax"
                        Case "SYMBOL"
                            ParamName = "symbol"
                        Case "MONEY"
                            ParamName = "money"
                        Case "CALLPUT"
                            ParamName = "callput"
                        Case "EXPIRE"
                            ParamName = "expire"
                        Case "GREEKS"
                            ParamName = "greeks"
                        Case "INCLEXPIRED"
                            ParamName = "inclExpired"
                        Case "INCLZEROVOL"
                            ParamName = "inclZeroVol"
                        Case "EXPIRYDATE"
                            ParamName = "expiryDate"
                        Case "EXPIRYDATES"
                            ParamName = "expiryDates"
                        Case "STRIKE"
                            ParamName = "strike"
                        Case "START"
                            ParamName = "start"
                        Case "END"
                            ParamName = "end"
                        Case "INTERVAL"
                            ParamName = "interval"
                        Case "ADJUSTED"
                            ParamName = "adjusted"
                        Case "UNADJUSTED"
                            ParamName = "unadjusted"
                    End Select

                    ' Handle expire dates and timeframes in multiple format, convert to yyyy-mm-dd
                    Dim NewArgVal As String = ArgVal
                    ' Date handling keys on the mapped name. Names containing "expire" (expire,
                    ' expireMin, expireMax) or "date" (expiryDate, expiryDates) qualify, and so do
                    ' start and end. A value no parser accepts, such as expire=all or expire=WEEK,
                    ' is sent unchanged.
                    Dim ArgumentLower = ParamName.ToLower()
                    If ArgumentLower.Contains("expire") OrElse ArgumentLower.Contains("date") OrElse _
                       ArgumentLower = "start" OrElse ArgumentLower = "end" Then
                        ' Any parsing exception leaves the original text in place, so one odd
                        ' value does not abort the whole request.
                        Try
                            ' Check if it's already in yyyy-mm-dd format
                            If ArgVal.Length = 10 AndAlso ArgVal.Contains("-") Then
                                ' A ten-character value with dashes whose first part has four
                                ' digits and whose three parts are numeric is sent as typed.
                                ' Something like "01-17-2025" fails the four-digit check and is
                                ' reparsed with DateTime.TryParse under the current culture.
                                Dim Parts As String() = ArgVal.Split("-"c)
                                ' Verify it's a valid date format and values
                                If Parts.Length = 3 AndAlso Parts(0).Length = 4 AndAlso
                                   IsNumeric(Parts(0)) AndAlso IsNumeric(Parts(1)) AndAlso IsNumeric(Parts(2)) Then
                                    ' Already in correct format, use as is
                                    NewArgVal = ArgVal
                                Else
                                    ' If TryParse fails here, NewArgVal keeps the original text.
                                    Dim parsedDate As DateTime
                                    If DateTime.TryParse(ArgVal, parsedDate) Then
                                        NewArgVal = parsedDate.ToString("yyyy-MM-dd")
                                    End If
                                End If
                            Else
                                ' Try to parse it
                                ' First try as OADate number (e.g., 46022)
                                ' Valid OADate range: 1 (1900-01-01) to 73050 (2099-12-31)
                                Dim OADateNumber As Double
                                ' A number strictly between 1 and 73050 is treated as an Excel/OLE
                                ' date serial, so a cell date arriving as "45658" becomes
                                ' "2025-01-01". The formatting drops any fractional time part. A
                                ' number outside the range, such as "20250117", falls through to
                                ' DateTime.TryParse.
                                If Double.TryParse(ArgVal, OADateNumber) AndAlso OADateNumber > 1 AndAlso OADateNumber < 73050 Then
                                    Dim parsedDate As DateTime = DateTime.FromOADate(OADateNumber)
                                    NewArgVal = parsedDate.ToString("yyyy-MM-dd")
                                Else
                                    ' Try to parse as regular date string
                                    Dim parsedDate As DateTime
                                    ' Both this parse and the numeric one above follow the current
                                    ' culture's formats. An unparsable value is left as-is.
                                    If DateTime.TryParse(ArgVal, parsedDate) Then
                                        NewArgVal = parsedDate.ToString("yyyy-MM-dd")
                                    End If
                                End If
                            End If
                        Catch
                            ' If any error occurs, use original value
                            NewArgVal = ArgVal
                        End Try
                    End If

                    ' Name first, then value, so ArgList(2k) and ArgList(2k+1) always form one
                    ' pair.
                    ArgList.Add(ParamName)
                    ArgList.Add(NewArgVal)
                Next

                ' RequestListDataTable receives the arguments positionally, so each even count
                ' from 0 to 20 gets a call with exactly that many entries. Every call passes 0 as
                ' the second argument, the same value used for RecordCount's default elsewhere in
                ' this file.
                Select Case ArgList.Count
                    Case 0
                        ' Call directly without arguments
                        QM_ListDynamic = publicvars.QuoteMedia.RequestListDataTable(RequestName, 0)
                    Case 2
                        QM_ListDynamic = publicvars.QuoteMedia.RequestListDataTable(RequestName, 0, ArgList(0), ArgList(1))
                    Case 4
                        QM_ListDynamic = publicvars.QuoteMedia.RequestListDataTable(RequestName, 0, ArgList(0), ArgList(1), ArgList(2), ArgList(3))
                    Case 6
                        QM_ListDynamic = publicvars.QuoteMedia.RequestListDataTable(RequestName, 0, ArgList(0), ArgList(1), ArgList(2), ArgList(3), ArgList(4), ArgList(5))
                    Case 8
                        QM_ListDynamic = publicvars.QuoteMedia.RequestListDataTable(RequestName, 0, ArgList(0), ArgList(1), ArgList(2), ArgList(3), ArgList(4), ArgList(5), ArgList(6), ArgList(7))
                    Case 10
                        QM_ListDynamic = publicvars.QuoteMedia.RequestListDataTable(RequestName, 0, ArgList(0), ArgList(1), ArgList(2), ArgList(3), ArgList(4), ArgList(5), ArgList(6), ArgList(7), ArgList(8), ArgList(9))
                    Case 12
                        QM_ListDynamic = publicvars.QuoteMedia.RequestListDataTable(RequestName, 0, ArgList(0), ArgList(1), ArgList(2), ArgList(3), ArgList(4), ArgList(5), ArgList(6), ArgList(7), ArgList(8), ArgList(9), ArgList(10), ArgList(11))
                    Case 14
                        QM_ListDynamic = publicvars.QuoteMedia.RequestListDataTable(RequestName, 0, ArgList(0), ArgList(1), ArgList(2), ArgList(3), ArgList(4), ArgList(5), ArgList(6), ArgList(7), ArgList(8), ArgList(9), ArgList(10), ArgList(11), ArgList(12), ArgList(13))
                    Case 16
                        QM_ListDynamic = publicvars.QuoteMedia.RequestListDataTable(RequestName, 0, ArgList(0), ArgList(1), ArgList(2), ArgList(3), ArgList(4), ArgList(5), ArgList(6), ArgList(7), ArgList(8), ArgList(9), ArgList(10), ArgList(11), ArgList(12), ArgList(13), ArgList(14), ArgList(15))
                    Case 18
                        QM_ListDynamic = publicvars.QuoteMedia.RequestListDataTable(RequestName, 0, ArgList(0), ArgList(1), ArgList(2), ArgList(3), ArgList(4), ArgList(5), ArgList(6), ArgList(7), ArgList(8), ArgList(9), ArgList(10), ArgList(11), ArgList(12), ArgList(13), ArgList(14), ArgList(15), ArgList(16), ArgList(17))
                    Case 20
                        QM_ListDynamic = publicvars.QuoteMedia.RequestListDataTable(RequestName, 0, ArgList(0), ArgList(1), ArgList(2), ArgList(3), ArgList(4), ArgList(5), ArgList(6), ArgList(7), ArgList(8), ArgList(9), ArgList(10), ArgList(11), ArgList(12), ArgList(13), ArgList(14), ArgList(15), ArgList(16), ArgList(17), ArgList(18), ArgList(19))
                    ' Reached only with eleven to fifteen pairs. Unused slots are filled with
                    ' Nothing so all fifteen pairs can be passed from ArgList.
                    Case Else
                        ' Call with the mapped arguments (up to 15)
                        While ArgList.Count < 30
                            ' Twelve pairs give 24 entries, so six Nothing entries are appended to
                            ' reach 30 before the call.
                            ArgList.Add(Nothing)
                        End While
                        QM_ListDynamic = publicvars.QuoteMedia.RequestListDataTable(RequestName, 0, ArgList(0), ArgList(1), ArgList(2), ArgList(3), ArgList(4), ArgList(5), ArgList(6), ArgList(7),
                            ArgList(8), ArgList(9), ArgList(10), ArgList(11), ArgList(12), ArgList(13), ArgList(14), ArgList(15), ArgList(16), ArgList(17), ArgList(18), ArgList(19), ArgList(20), ArgList(21),
                            ArgList(22), ArgList(23), ArgList(24), ArgList(25), ArgList(26), ArgList(27), ArgList(28), ArgList(29))
                End Select

                ' Post-process option chain results to standardize column names
                If IsOptionChainResult(RequestName, QM_ListDynamic) Then
                    ' The check uses RequestName, so a getOptionChain call that was switched to
                    ' getOptionQuotes is judged by the name actually sent.
                    QM_ListDynamic = StandardizeOptionChainColumns(QM_ListDynamic)
                End If

                ' Apply Columns filter if specified
                If ColumnsParam IsNot Nothing AndAlso TypeOf QM_ListDynamic Is DataTable Then
                    ' This filter runs after column standardization, so Columns should name the
                    ' standardized option-chain columns. The filter is skipped when the result is
                    ' not a DataTable.
                    QM_ListDynamic = FilterDataTableColumns(QM_ListDynamic, ColumnsParam)
                End If

            Catch ex As Exception
                ' The message becomes the function's return value, so a failed request shows its
                ' error text in the cell.
                QM_ListDynamic = ex.Message
            End Try
        End Function

        ''' <summary>
        ''' Calls getoptionchainsymbols with onlyExpirations=true. It returns whatever RequestList
        ''' produces, since no return type is declared.
        ''' </summary>
        Public Shared Function Expirations(ByVal Symbol As String, Optional ByVal Expire As String = "all",
                                    Optional ByVal Money As String = "all", Optional ByVal CallPutFlag As String = "all")


            ' An empty string, for example from a blank cell, is replaced with "all" so the
            ' request never carries an empty filter value.
            If Expire = "" Then Expire = "all"
            If Money = "" Then Money = "all"
            If CallPutFlag = "" Then CallPutFlag = "all"

            ' Exceptions from RequestList are not caught here and propagate to the caller.
            Expirations = publicvars.QuoteMedia.RequestList("getoptionchainsymbols", "symbol", Symbol, "expire", Expire, "money", Money, "callput", CallPutFlag, "onlyExpirations", "true")

        End Function

        ''' <summary>
        ''' Same request as Expirations, except it sets onlyStrikes=true, to list strike prices
        ''' instead of dates.
        ''' </summary>
        Public Shared Function Strikes(ByVal Symbol As String, Optional ByVal Expire As String = "all",
                                    Optional ByVal Money As String = "all", Optional ByVal CallPutFlag As String = "all")

            ' Blank arguments fall back to "all" here too.
            If Expire = "" Then Expire = "all"
            If Money = "" Then Money = "all"
            If CallPutFlag = "" Then CallPutFlag = "all"
            Strikes = publicvars.QuoteMedia.RequestList("getoptionchainsymbols", "symbol", Symbol, "expire", Expire, "money", Money, "callput", CallPutFlag, "onlyStrikes", "true")

        End Function

        ''' <summary>
        ''' Only "ASC", in any case, sorts ascending on the "date" field; any other text sorts
        ''' descending.
        ''' </summary>
        Public Shared Function QM_GetHistory(ByVal Symbol As String, ByVal sortingOrder As String)
            Dim isAsc As Boolean = sortingOrder.ToUpper() = "ASC"
            QM_GetHistory = publicvars.QuoteMedia.RequestSortedList("getHistory", "date", isAsc, "symbol", Symbol)
        End Function
        ''' <summary>
        ''' QuoteMedia get option chain with greeks for all strikes, excluding expired options
        ''' </summary>
        Public Shared Function QM_GetOptionChain(ByVal Symbol As String)
            ' Quotes with greeks across all moneyness levels, with expired contracts left out. The
            ' siblings below change only the money value (At, In, Out) or swap in an expire code.
            QM_GetOptionChain = publicvars.QuoteMedia.RequestList("getOptionQuotes", "symbol", Symbol, "greeks", "True", "money", "All", "inclExpired", "False")
        End Function
        Public Shared Function QM_GetOptionChainAtTheMoney(ByVal Symbol As String)
            ' Same as QM_GetOptionChain except money is "At".
            QM_GetOptionChainAtTheMoney = publicvars.QuoteMedia.RequestList("getOptionQuotes", "symbol", Symbol, "greeks", "True", "money", "At", "inclExpired", "False")
        End Function
        Public Shared Function QM_GetOptionChainInTheMoney(ByVal Symbol As String)
            ' Same request with money "In".
            QM_GetOptionChainInTheMoney = publicvars.QuoteMedia.RequestList("getOptionQuotes", "symbol", Symbol, "greeks", "True", "money", "In", "inclExpired", "False")
        End Function
        Public Shared Function QM_GetOptionChainOutOfTheMoney(ByVal Symbol As String)
            ' Same request with money "Out".
            QM_GetOptionChainOutOfTheMoney = publicvars.QuoteMedia.RequestList("getOptionQuotes", "symbol", Symbol, "greeks", "True", "money", "Out", "inclExpired", "False")
        End Function
        Public Shared Function QM_GetOptionChainMonthlies(ByVal Symbol As String)
            ' Unlike the money variants, the expiry-code variants send neither money nor
            ' inclExpired, so those are left to the API's own defaults.
            QM_GetOptionChainMonthlies = publicvars.QuoteMedia.RequestList("getOptionQuotes", "symbol", Symbol, "greeks", "True", "expire", "STAN")
        End Function
        ''' <summary>
        ''' QuoteMedia option chain for weeklies only
        ''' </summary>
        Public Shared Function QM_GetOptionChainWeeklies(ByVal Symbol As String)
            ' Same shape as the monthly request, with expire code "WEEK".
            QM_GetOptionChainWeeklies = publicvars.QuoteMedia.RequestList("getOptionQuotes", "symbol", Symbol, "greeks", "True", "expire", "WEEK")
        End Function
        ''' <summary>
        ''' QuoteMedia option chain for Quarterly expiration only
        ''' </summary>
        Public Shared Function QM_GetOptionChainQuarterlies(ByVal Symbol As String)
            ' Expire code "QUART".
            QM_GetOptionChainQuarterlies = publicvars.QuoteMedia.RequestList("getOptionQuotes", "symbol", Symbol, "greeks", "True", "expire", "QUART")
        End Function
        ''' <summary>
        ''' QuoteMedia option chain for near term expiration only
        ''' </summary>
        Public Shared Function QM_GetOptionChainNearTerm(ByVal Symbol As String)
            ' Expire code "NT".
            QM_GetOptionChainNearTerm = publicvars.QuoteMedia.RequestList("getOptionQuotes", "symbol", Symbol, "greeks", "True", "expire", "NT")
        End Function
        ''' <summary>
        ''' QM option chain for those with at least 1 contract volume traded
        ''' </summary>
        Public Shared Function QM_GetOptionChainActive(ByVal Symbol As String)
            ' Sets inclZeroVol to False and sends no money or expire filter.
            QM_GetOptionChainActive = publicvars.QuoteMedia.RequestList("getOptionQuotes", "symbol", Symbol, "greeks", "True", "inclZeroVol", "False")
        End Function
        Public Shared Function QM_GetOptionExpireMinimum(ByVal Symbol As String, ByVal OnDate As Date)
            ' The date is rebuilt from its year, month and day through a string and CDate. Any
            ' time of day on OnDate is therefore discarded before the value is sent as expireMin.
            Dim ExpDate As Date = CDate(Year(OnDate) & "-" & ZeroAdded(Month(OnDate)) & "-" & ZeroAdded(Day(OnDate)))
            ' The Date object itself is handed to RequestList, so converting it to the request's
            ' text format is left to RequestList. QM_ListDynamic's yyyy-MM-dd handling does not
            ' apply here.
            QM_GetOptionExpireMinimum = publicvars.QuoteMedia.RequestList("getOptionQuotes", "symbol", Symbol, "greeks", "True", "expireMin", ExpDate)
        End Function
        Public Shared Function QM_GetOptionExpireMaximum(ByVal Symbol As String, ByVal OnDate As Date)
            ' Same time-stripping as QM_GetOptionExpireMinimum, here used as the upper bound
            ' expireMax.
            Dim ExpDate As Date = CDate(Year(OnDate) & "-" & ZeroAdded(Month(OnDate)) & "-" & ZeroAdded(Day(OnDate)))
            QM_GetOptionExpireMaximum = publicvars.QuoteMedia.RequestList("getOptionQuotes", "symbol", Symbol, "greeks", "True", "expireMax", ExpDate)
        End Function

        ''' <summary>
        ''' QM function to list all option chain in a structured manner
        ''' </summary>
        Public Shared Function QM_GetOptionChainStructured(ByVal Symbol As String)
            ' Same filters as QM_GetOptionChain plus structured=True, returned through
            ' RequestList.
            QM_GetOptionChainStructured = publicvars.QuoteMedia.RequestList("getOptionQuotes", "symbol", Symbol, "greeks", "True", _
                                                                            "inclExpired", "False", "money", "All", "structured", "True")
        End Function

        Public Shared Function QM_GetOptionChainStructuredDynamic(ByVal Symbol As String)
            ' The same structured request, returned as a DataTable with 0 as the second argument,
            ' as in QM_ListDynamic.
            Try
                QM_GetOptionChainStructuredDynamic = publicvars.QuoteMedia.RequestListDataTable("getOptionQuotes", 0, "symbol", Symbol, "greeks", "True",
                                                                                                "inclExpired", "False", "money", "All", "structured", "True")

            Catch ex As Exception
                ' Any failure yields the fixed text "NA" with no detail, unlike QM_ListDynamic,
                ' which returns the exception message.
                QM_GetOptionChainStructuredDynamic = "NA"
            End Try

        End Function

        Public Shared Function QM_GetRecentOptionStats(ByVal Symbol As String)
            ' Passes only the symbol, so every other option of the endpoint is left at the API's
            ' default.
            QM_GetRecentOptionStats = publicvars.QuoteMedia.RequestList("getRecentOptionStats", "symbol", Symbol)
        End Function

        Public Shared Function QM_GetOptionMarketStats(ByVal Symbol As String)
            ' Also used by the two Top functions below, which add a count and a stat code to this
            ' same endpoint.
            QM_GetOptionMarketStats = publicvars.QuoteMedia.RequestList("getOptionMarketStats", "symbol", Symbol)
        End Function
        Public Shared Function TopOptionsByVolume(ByVal Symbol As String, Optional ByVal NumberOfOptions As Integer = 10)
            ' A zero count, such as from a blank cell, is replaced by the default of 10.
            If NumberOfOptions = 0 Then NumberOfOptions = 10
            ' statTop carries the count and stat selects the ranking code;
            ' TopOptionsByOpenInterest differs only in that code.
            TopOptionsByVolume = publicvars.QuoteMedia.RequestList("getOptionMarketStats", "symbol", Symbol, "statTop", NumberOfOptions, "stat", "va")
        End Function
        Public Shared Function TopOptionsByOpenInterest(ByVal Symbol As String, Optional ByVal NumberOfOptions As Integer = 10)
            If NumberOfOptions = 0 Then NumberOfOptions = 10
            ' Same zero-to-10 fallback and request as TopOptionsByVolume, with stat "oi".
            TopOptionsByOpenInterest = publicvars.QuoteMedia.RequestList("getOptionMarketStats", "symbol", Symbol, "statTop", NumberOfOptions, "stat", "oi")
        End Function

        Public Shared Function QM_GetOptionQuotesAndGreeks(ByVal Symbol As String)
            ' Greeks only, with no money, expire or inclExpired filters, so the API defaults
            ' decide which contracts appear.
            QM_GetOptionQuotesAndGreeks = publicvars.QuoteMedia.RequestList("getOptionQuotes", "symbol", Symbol, "greeks", "True")
        End Function
        Public Shared Function QM_GetIntradayDataFiveMinutes(ByVal Symbol As String, ByVal sortingOrder As String)
            ' Only "ASC", in any case, gives ascending order on startdatetime; anything else sorts
            ' descending.
            Dim isAsc As Boolean = sortingOrder.ToUpper() = "ASC"
            Return publicvars.QuoteMedia.RequestSortedList("getIntervals", "startdatetime", isAsc, "symbol", Symbol, "interval", "5")
        End Function
        ''' <summary>
        ''' The default sortingOrder is "DESC", so omitting it returns the newest bars first.
        ''' RecordCount is passed straight through, and 0 is the default.
        ''' </summary>
        Public Shared Function QM_GetIntradayDataFiveMinutesDynamic(ByVal Symbol As String, Optional ByVal RecordCount As Integer = 0, Optional ByVal sortingOrder As String = "DESC")
            Dim isAsc As Boolean = sortingOrder.ToUpper() = "ASC"
            QM_GetIntradayDataFiveMinutesDynamic = publicvars.QuoteMedia.RequestSortedListDataTable("getIntervals", RecordCount, "startdatetime", isAsc, "symbol", Symbol, "interval", "5")
        End Function
        ''' <summary>
        ''' Same as the five-minute function but with interval "1".
        ''' </summary>
        Public Shared Function QM_GetIntradayDataOneMinutes(ByVal Symbol As String, ByVal sortingOrder As String)
            Dim isAsc As Boolean = sortingOrder.ToUpper() = "ASC"
            Return publicvars.QuoteMedia.RequestSortedList("getIntervals", "startdatetime", isAsc, "symbol", Symbol, "interval", "1")
        End Function
        ''' <summary>
        ''' Same defaults and sorting as the five-minute Dynamic variant, with interval "1".
        ''' </summary>
        Public Shared Function QM_GetIntradayDataOneMinutesDynamic(ByVal Symbol As String, Optional ByVal RecordCount As Integer = 0, Optional ByVal sortingOrder As String = "DESC")
            Dim isAsc As Boolean = sortingOrder.ToUpper() = "ASC"
            QM_GetIntradayDataOneMinutesDynamic = publicvars.QuoteMedia.RequestSortedListDataTable("getIntervals", RecordCount, "startdatetime", isAsc, "symbol", Symbol, "interval", "1")
        End Function

    End Class

End Class
