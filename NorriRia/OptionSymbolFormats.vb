' Parses option contract symbols written in eight text layouts into a root, expiry, call or put
' flag and strike, and renders such a record back into any of those layouts. Convert normalises
' the two format codes, then TryParse cleans the text and sends it to TryParseAs, either for the
' named format or for each code in DetectionOrder in turn; Format writes the result. TryParseAs
' matches an anchored regex, then checks the calendar date and the strike through TryDate,
' TryThousandths or TryDollars. TryParse and Format compare codes as exact upper-case strings, so
' callers must normalise codes before passing them in.
Imports System.Text.RegularExpressions

''' <summary>
'''     Pure, self-contained parsing and formatting of option contract symbols across
'''     the common formats, using the invariant culture. Examples as rendered by
'''     <see cref="Format" />:
'''       QM   @AAPL  261218C00250000    root padded to 6, 8-digit strike (dollars x 1000)
'''       OCC  AAPL  261218C00250000     same layout without the "@"; tastytrade (TW) shares it
'''       YF   AAPL261218C00250000       no spaces, same 8-digit strike block
'''       TS   AAPL 261218C250           one space, strike in dollars
'''       FD   -AAPL261218C250           prefix (-, . or @.), no spaces, strike in dollars
'''       CS   AAPL 12/18/2026 250.00 C  MM/DD/YYYY
'''       ES   AAPL 12/18/26 250 C       MM/DD/YY, 2-digit year
'''       ET   AAPL Dec 18 '26 $250 Call English long form
''' </summary>
Public NotInheritable Class OptionSymbolFormats

    ''' <summary>
    ''' TryParse returns this when auto-detection finds no format that fully parses the symbol.
    ''' </summary>
    Public Const UnrecognisedFormatMessage As String =
        "Unrecognised option symbol format. Use from_format: qm, yf, occ, tw, cs, es, ts, et or fd."

    ''' <summary>
    ''' The root starts with a letter and has at most six characters in total, which matches the six
    ''' columns the QM and OCC layouts pad it to.
    ''' </summary>
    Private Const RootPattern As String = "(?<root>[A-Z][A-Z0-9.]{0,5})"
    Private Const Date6Pattern As String = "(?<date>\d{6})"
    Private Const CpPattern As String = "(?<cp>[CP])"
    ''' <summary>
    ''' Eight digits hold the strike in thousandths of a dollar, so 00250000 is 250000 / 1000 = 250.
    ''' </summary>
    Private Const Strike8Pattern As String = "(?<strike>\d{8})"
    Private Const DollarStrikePattern As String = "(?<strike>\d+(?:\.\d+)?)"
    ''' <summary>
    ''' Thousands separators are accepted only in complete groups of three, such as 1,250.5;
    ''' otherwise a plain number is expected. TryDollars strips the commas later.
    ''' </summary>
    Private Const GroupedStrikePattern As String = "(?<strike>\d{1,3}(?:,\d{3})+(?:\.\d+)?|\d+(?:\.\d+)?)"

    ' Specific (less ambiguous) formats first; bare dollar formats (TS/FD) later.
    Private Shared ReadOnly DetectionOrder() As String =
        {"QM", "OCC", "YF", "TS", "FD", "CS", "ES", "ET"}

    ''' <summary>
    ''' Every member is shared, so no instance is ever needed.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' The pattern is wrapped in ^ and $ so that the whole cleaned symbol must match. With
    ''' ExplicitCapture, only named groups capture.
    ''' </summary>
    Private Shared Function Anchored(ByVal pattern As String) As Regex
        Return New Regex("^" & pattern & "$", RegexOptions.ExplicitCapture Or RegexOptions.CultureInvariant)
    End Function

    ''' <summary>
    '''     Trims and upper-cases a format code. "TW" always maps to "OCC". As a
    '''     source (from_format) "TD", "IB", "TR", "TOS" and "ON" map to "CS", "OCC",
    '''     "YF", "FD" and "TS". Every other value is returned as it is and validated
    '''     by the caller.
    ''' </summary>
    Public Shared Function NormaliseFormatCode(ByVal code As String, ByVal isSource As Boolean) As String
        ' A null code becomes empty. To TryParse an empty code means auto-detect, and Convert uses
        ' QM for an empty destination.
        If code Is Nothing Then Return String.Empty
        Dim c = code.Trim().ToUpperInvariant()
        ' tastytrade shares the OCC/OSI layout, so one canonical "OCC" converter
        ' handles it as both a source and a destination.
        If c = "TW" Then Return "OCC"
        ' These aliases apply only to a source code; as a destination they stay unchanged and then
        ' fail IsSupportedFormat.
        If isSource Then
            If c = "TD" Then Return "CS"
            If c = "IB" Then Return "OCC"
            If c = "TR" Then Return "YF"
            If c = "TOS" Then Return "FD"
            If c = "ON" Then Return "TS"
        End If
        Return c
    End Function

    Public Shared Function IsSupportedFormat(ByVal code As String) As Boolean
        ' The code must equal an entry exactly, so an alias such as "tw" passes only after
        ' NormaliseFormatCode has run.
        Return Not String.IsNullOrEmpty(code) AndAlso Array.IndexOf(DetectionOrder, code) >= 0
    End Function

    ''' <summary>
    '''     Returns the first format whose pattern matches, or String.Empty when
    '''     nothing matches.
    ''' </summary>
    Public Shared Function DetectFormat(ByVal symbol As String) As String
        Dim parts As OptionSymbolParts = Nothing
        ' A format counts only if the full parse succeeds, including the date and strike checks,
        ' and order decides ties: a symbol with no spaces and an 8-digit strike matches YF before
        ' FD, although FD would also parse it.
        Dim cleaned = Clean(symbol)
        For Each code In DetectionOrder
            If TryParseAs(cleaned, code, parts) Then Return code
        Next
        Return String.Empty
    End Function

    ''' <summary>
    '''     Parses <paramref name="symbol" /> as <paramref name="formatCode" />. When
    '''     the format code is empty it is auto-detected; failures set
    '''     <paramref name="errorMessage" />.
    ''' </summary>
    Public Shared Function TryParse(ByVal symbol As String,
                                    ByVal formatCode As String,
                                    ByRef parts As OptionSymbolParts,
                                    ByRef errorMessage As String) As Boolean
        parts = Nothing
        errorMessage = Nothing
        Dim cleaned = Clean(symbol)

        ' An empty code means auto-detection, in the same order DetectFormat uses.
        If String.IsNullOrEmpty(formatCode) Then
            For Each code In DetectionOrder
                If TryParseAs(cleaned, code, parts) Then Return True
            Next
            errorMessage = UnrecognisedFormatMessage
            Return False
        End If

        ' formatCode is used as given, not normalised, so lower-case or alias codes are rejected
        ' here.
        If Not IsSupportedFormat(formatCode) Then
            errorMessage = "Unsupported from_format """ & formatCode & """. Use qm, yf, occ, tw, cs, es, ts, et or fd."
            Return False
        End If

        If Not TryParseAs(cleaned, formatCode, parts) Then
            errorMessage = "The option symbol does not match the " & FormatName(formatCode) &
                           " format, for example " & FormatExample(formatCode) & "."
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    '''     Renders <paramref name="parts" /> in <paramref name="formatCode" />.
    ''' </summary>
    Public Shared Function Format(ByVal parts As OptionSymbolParts, ByVal formatCode As String) As String
        ' Invariant culture keeps separators and month names independent of the machine's culture.
        ' "0.###" drops trailing zeros and keeps up to three decimals: 250 gives "250" and 12.5
        ' gives "12.5".
        Dim yymmdd = parts.Expiry.ToString("yyMMdd", Inv)
        Dim cp = If(parts.IsCall, "C", "P")
        Dim strikeDollars = parts.Strike.ToString("0.###", Inv)

        Select Case formatCode
            Case "QM"
                ' PadRight fills a short root to six columns but does not cut a longer one.
                ' Strike8 throws if the strike cannot be written in eight digits.
                Return "@" & parts.Root.PadRight(6) & yymmdd & cp & Strike8(parts.Strike)
            Case "OCC"
                Return parts.Root.PadRight(6) & yymmdd & cp & Strike8(parts.Strike)
            Case "YF"
                Return parts.Root & yymmdd & cp & Strike8(parts.Strike)
            Case "TS"
                Return parts.Root & " " & yymmdd & cp & strikeDollars
            Case "FD"
                Return "-" & parts.Root & yymmdd & cp & strikeDollars
            Case "CS"
                Return parts.Root & " " & parts.Expiry.ToString("MM/dd/yyyy", Inv) & " " &
                       parts.Strike.ToString("#,##0.00#", Inv) & " " & cp
            Case "ES"
                Return parts.Root & " " & parts.Expiry.ToString("MM/dd/yy", Inv) & " " & strikeDollars & " " & cp
            Case "ET"
                ' Under invariant culture "MMM" gives a three-letter English month, which EtRegex
                ' reads back after Clean upper-cases it.
                Return parts.Root & " " & parts.Expiry.ToString("MMM dd", Inv) & " '" &
                       parts.Expiry.ToString("yy", Inv) & " $" & strikeDollars & " " &
                       If(parts.IsCall, "Call", "Put")
            Case Else
                Throw New ArgumentException("Unsupported to_format """ & formatCode & """.")
        End Select
    End Function

    ''' <summary>
    '''     Parses <paramref name="symbol" /> in <paramref name="fromFormat" /> and
    '''     re-renders it in <paramref name="toFormat" />. Format codes are
    '''     normalised by <see cref="NormaliseFormatCode" />; errors are returned as text.
    ''' </summary>
    Public Shared Function Convert(ByVal symbol As String,
                                   ByVal fromFormat As String,
                                   ByVal toFormat As String) As String
        ' The two codes are normalised differently, so the source-only aliases never apply to the
        ' destination.
        Dim f = NormaliseFormatCode(fromFormat, True)
        Dim t = NormaliseFormatCode(toFormat, False)
        ' An empty or null destination means QM.
        If t.Length = 0 Then t = "QM"
        If Not IsSupportedFormat(t) Then Return "Unsupported to_format """ & t & """."

        Dim parts As OptionSymbolParts = Nothing
        Dim err As String = Nothing
        ' A parse failure comes back as its message, in the same return value as a converted
        ' symbol.
        If Not TryParse(symbol, f, parts, err) Then Return err

        ' Any ArgumentException from Format, such as one from Strike8, is returned as text instead
        ' of being thrown.
        Try
            Return Format(parts, t)
        Catch ex As ArgumentException
            Return ex.Message
        End Try
    End Function

    ''' <summary>
    ''' These are readable labels used in error messages; an unknown code is echoed back unchanged.
    ''' </summary>
    Public Shared Function FormatName(ByVal code As String) As String
        Select Case code
            Case "QM" : Return "QuoteMedia (qm)"
            Case "OCC" : Return "OCC / tastytrade (occ, tw)"
            Case "YF" : Return "Yahoo Finance / OSI (yf)"
            Case "TS" : Return "TradeStation (ts)"
            Case "FD" : Return "Fidelity (fd)"
            Case "CS" : Return "Charles Schwab (cs)"
            Case "ES" : Return "eSignal (es)"
            Case "ET" : Return "E*TRADE (et)"
            Case Else : Return code
        End Select
    End Function

    Public Shared Function FormatExample(ByVal code As String) As String
        ' A fixed sample contract is rendered through Format, so the example in an error message
        ' always matches what Format produces for that code.
        Dim p As New OptionSymbolParts With {
            .Root = "AAPL", .Expiry = New Date(2026, 12, 18), .IsCall = True, .Strike = 250D}
        Return """" & Format(p, code) & """"
    End Function

    Private Shared Function Clean(ByVal symbol As String) As String
        If symbol Is Nothing Then Return String.Empty
        ' Non-breaking spaces and tabs become plain spaces before trimming, so pasted symbols
        ' still match the space patterns. Upper-casing lets lower-case input, including "call" and
        ' "put", match the regexes.
        Return symbol.Replace(ChrW(&HA0), " "c).Replace(ControlChars.Tab, " "c).Trim().ToUpperInvariant()
    End Function

    Private Shared Function TryParseAs(ByVal cleaned As String,
                                       ByVal code As String,
                                       ByRef parts As OptionSymbolParts) As Boolean
        parts = Nothing
        ' Empty input matches no format, so detection falls through to the unrecognised message.
        If cleaned.Length = 0 Then Return False

        Dim m As Match
        Dim expiry As Date
        Dim strike As Decimal

        Select Case code
            Case "QM", "OCC", "YF"
                ' These three share the date and 8-digit strike blocks. QM needs "@" with
                ' optional spaces, OCC needs one or more spaces unless the root fills all six
                ' columns, and YF allows none.
                m = If(code = "QM", QmRegex, If(code = "OCC", OccRegex, YfRegex)).Match(cleaned)
                If Not m.Success Then Return False
                If Not TryYyMmDd(m.Groups("date").Value, expiry) Then Return False
                ' In all three layouts the strike is in thousandths, for example 00012500 gives
                ' 12.5.
                If Not TryThousandths(m.Groups("strike").Value, strike) Then Return False

            Case "TS"
                m = TsRegex.Match(cleaned)
                If Not m.Success Then Return False
                If Not TryYyMmDd(m.Groups("date").Value, expiry) Then Return False
                If Not TryDollars(m.Groups("strike").Value, strike) Then Return False

            Case "FD"
                m = FdRegex.Match(cleaned)
                If Not m.Success Then Return False
                If Not TryYyMmDd(m.Groups("date").Value, expiry) Then Return False
                Dim sk = m.Groups("strike").Value
                ' Exactly eight digits with no dot are read as thousandths, so "00250000" gives
                ' 250. Anything else is read as dollars, so "250" also gives 250.
                If sk.Length = 8 AndAlso sk.IndexOf("."c) < 0 Then
                    If Not TryThousandths(sk, strike) Then Return False
                ElseIf Not TryDollars(sk, strike) Then
                    Return False
                End If

            Case "CS", "ES"
                m = If(code = "CS", CsRegex, EsRegex).Match(cleaned)
                If Not m.Success Then Return False
                ' The regex allows at most four digits, so Parse cannot overflow. For ES the
                ' two-digit year is taken as 2000 plus that value.
                Dim year = Integer.Parse(m.Groups("y").Value, Inv)
                If code = "ES" Then year += 2000
                ' TryDate returns False for impossible dates, such as month 13 or day 31 in a
                ' 30-day month, instead of throwing.
                If Not TryDate(year, Integer.Parse(m.Groups("m").Value, Inv),
                               Integer.Parse(m.Groups("d").Value, Inv), expiry) Then Return False
                If Not TryDollars(m.Groups("strike").Value, strike) Then Return False

            Case "ET"
                m = EtRegex.Match(cleaned)
                If Not m.Success Then Return False
                ' The mon group can only be one of the MonthNames entries, so the index is 0 to 11
                ' and the month is 1 to 12.
                Dim month = Array.IndexOf(MonthNames, m.Groups("mon").Value) + 1
                If Not TryDate(2000 + Integer.Parse(m.Groups("y").Value, Inv),
                               month, Integer.Parse(m.Groups("d").Value, Inv), expiry) Then Return False
                If Not TryDollars(m.Groups("strike").Value, strike) Then Return False

            Case Else
                Return False
        End Select

        ' StartsWith("C") makes both "C" and "CALL" a call. The root group never includes the "@"
        ' or FD prefix.
        parts = New OptionSymbolParts With {
            .Root = m.Groups("root").Value,
            .Expiry = expiry,
            .IsCall = m.Groups("cp").Value.StartsWith("C", StringComparison.Ordinal),
            .Strike = strike}
        Return True
    End Function

    Private Shared Function TryYyMmDd(ByVal s As String, ByRef result As Date) As Boolean
        ' The regex guarantees six digits. The first pair is added to 2000, so years run from 2000
        ' to 2099.
        Return TryDate(2000 + Integer.Parse(s.Substring(0, 2), Inv),
                       Integer.Parse(s.Substring(2, 2), Inv),
                       Integer.Parse(s.Substring(4, 2), Inv), result)
    End Function

    Private Shared Function TryDate(ByVal year As Integer,
                                    ByVal month As Integer,
                                    ByVal day As Integer,
                                    ByRef result As Date) As Boolean
        result = Nothing
        ' Year and month are checked first because Date.DaysInMonth throws when they are out of
        ' range.
        If year < 1 OrElse year > 9999 OrElse month < 1 OrElse month > 12 Then Return False
        If day < 1 OrElse day > Date.DaysInMonth(year, month) Then Return False
        result = New Date(year, month, day)
        Return True
    End Function

    Private Shared Function TryThousandths(ByVal s As String, ByRef strike As Decimal) As Boolean
        strike = 0D
        Dim v As Long
        ' NumberStyles.None accepts digits only, with no sign, whitespace or decimal point.
        If Not Long.TryParse(s, Globalization.NumberStyles.None, Inv, v) Then Return False
        strike = v / 1000D
        Return IsValidStrike(strike)
    End Function

    Private Shared Function TryDollars(ByVal s As String, ByRef strike As Decimal) As Boolean
        strike = 0D
        ' Commas are removed first. AllowDecimalPoint permits no sign, so a negative strike fails
        ' to parse.
        If Not Decimal.TryParse(
                   s.Replace(",", ""), Globalization.NumberStyles.AllowDecimalPoint, Inv, strike) Then Return False
        Return IsValidStrike(strike)
    End Function

    Private Shared Function IsValidStrike(ByVal strike As Decimal) As Boolean
        ' A strike must be positive, below 100000 and have at most three decimals. The largest,
        ' 99999.999, times 1000 gives 99999999, so every valid strike fits in Strike8.
        Return strike > 0D AndAlso strike < 100000D AndAlso Decimal.Round(strike, 3) = strike
    End Function

    Private Shared Function Strike8(ByVal strike As Decimal) As String
        Dim thousandths = strike * 1000D
        ' The thousandths value must be a whole number from 1 to 99999999 to fit in eight digits;
        ' 250 gives 250000, written as "00250000".
        If Not (thousandths = Decimal.Truncate(thousandths) AndAlso
                   thousandths > 0D AndAlso thousandths <= 99999999D) Then
            Throw New ArgumentException("Strike " & strike.ToString(Inv) & " cannot be written as an 8-digit OSI strike.")
        End If
        Return CLng(thousandths).ToString("D8", Inv)
    End Function

    ''' <summary>
    ''' Holds the parsed fields: Root has no prefix or padding, and Expiry is a date with no time
    ''' part.
    ''' </summary>
    Public Class OptionSymbolParts
        Public Property Root As String
        Public Property Expiry As Date
        Public Property IsCall As Boolean
        Public Property Strike As Decimal
    End Class

    Private Shared ReadOnly Inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
    ''' <summary>
    ''' After the "@", QM allows zero or more spaces between the root and the date.
    ''' </summary>
    Private Shared ReadOnly QmRegex As Regex = Anchored("@" & RootPattern & " *" & Date6Pattern & CpPattern & Strike8Pattern)
    ''' <summary>
    ''' The lookbehind (?&lt;=^.{6}) succeeds only at column six, so a root can be followed directly
    ''' by the date only when it is exactly six characters long.
    ''' </summary>
    Private Shared ReadOnly OccRegex As Regex = Anchored(RootPattern & "(?: +|(?<=^.{6}))" & Date6Pattern & CpPattern & Strike8Pattern)
    Private Shared ReadOnly YfRegex As Regex = Anchored(RootPattern & Date6Pattern & CpPattern & Strike8Pattern)
    Private Shared ReadOnly TsRegex As Regex = Anchored(RootPattern & " +" & Date6Pattern & CpPattern & DollarStrikePattern)
    ''' <summary>
    ''' The optional prefix is matched but not kept, and Format always writes "-".
    ''' </summary>
    Private Shared ReadOnly FdRegex As Regex = Anchored("(?<prefix>-|\.|@\.)?" & RootPattern & Date6Pattern & CpPattern & DollarStrikePattern)
    Private Shared ReadOnly CsRegex As Regex = Anchored(
        RootPattern & " +(?<m>\d{1,2})/(?<d>\d{1,2})/(?<y>\d{4}) +\$?" & GroupedStrikePattern & " +" & "(?<cp>C|P|CALL|PUT)")
    Private Shared ReadOnly EsRegex As Regex = Anchored(
        RootPattern & " +(?<m>\d{1,2})/(?<d>\d{1,2})/(?<y>\d{2}) +\$?" & GroupedStrikePattern & " +" & "(?<cp>C|P|CALL|PUT)")
    ''' <summary>
    ''' The year may follow either a straight or a curly apostrophe, and the strike may start with
    ''' "$".
    ''' </summary>
    Private Shared ReadOnly EtRegex As Regex = Anchored(
        RootPattern & " +(?<mon>JAN|FEB|MAR|APR|MAY|JUN|JUL|AUG|SEP|OCT|NOV|DEC) +(?<d>\d{1,2}) +['’](?<y>\d{2}) +\$?" &
        GroupedStrikePattern & " +(?<cp>CALL|PUT)")
    ''' <summary>
    ''' The order must follow the calendar, because the index plus one is used as the month number.
    ''' </summary>
    Private Shared ReadOnly MonthNames() As String =
        {"JAN", "FEB", "MAR", "APR", "MAY", "JUN", "JUL", "AUG", "SEP", "OCT", "NOV", "DEC"}

End Class
