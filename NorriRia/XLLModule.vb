''' <summary>
''' Container class for RTI bars on the data thread.
''' </summary>
''' <summary>
''' One intraday bar. Start is the bucket start in Eastern wall-clock time.
''' </summary>
Public Class RtiBar
    Public Property Start As Date
    Public Property Open As Double
    Public Property High As Double
    Public Property Low As Double
    Public Property Close As Double
    Public Property Volume As Double
    Public Property Vwap As Double
    Public Property Session As RtiSession
    ''' <summary>True while this bucket is the still-open minute/bucket
    ''' being updated by the live tick stream.</summary>
    Public Property IsForming As Boolean
    ''' <summary>
    ''' True only for a completed bucket parsed from a historical response.
    ''' </summary>
    Public Property FromHistory As Boolean

    Sub New()
    End Sub

    Sub New(ByVal start As Date, ByVal open As Double, ByVal high As Double,
            ByVal low As Double, ByVal close As Double, ByVal volume As Double,
            ByVal vwap As Double, ByVal session As RtiSession)
        Me.Start = start
        Me.Open = open
        Me.High = high
        Me.Low = low
        Me.Close = close
        Me.Volume = volume
        Me.Vwap = vwap
        Me.Session = session
    End Sub

    ''' <summary>
    ''' Every member is a value type, so the copy shares nothing with the original.
    ''' </summary>
    Public Function Clone() As RtiBar
        Return New RtiBar(Start, Open, High, Low, Close, Volume, Vwap, Session) With {
            .IsForming = IsForming, .FromHistory = FromHistory}
    End Function

    ''' <summary>
    ''' Invariant culture keeps dots as decimal separators whatever the user's locale.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return String.Format(Globalization.CultureInfo.InvariantCulture,
                             "{0:yyyy-MM-dd HH:mm} O={1} H={2} L={3} C={4} V={5} {6}{7}",
                             Start, Open, High, Low, Close, Volume, Session,
                             If(IsForming, " (forming)", ""))
    End Function
End Class

''' <summary>
''' Eastern-time helpers. All RTI bar timestamps are US/Eastern.
''' </summary>
Public Module RtiTime
    Public Const RegularOpenMinute As Integer = 9 * 60 + 30      ' 570
    Public Const RegularCloseMinute As Integer = 16 * 60          ' 960
    Public Const PreOpenMinute As Integer = 4 * 60                ' 240
    Public Const RegularSessionMinutes As Integer = 6 * 60 + 30   ' 390

    Private _eastern As TimeZoneInfo

    ''' <summary>
    ''' Looked up once. If the zone cannot be found, Eastern becomes UTC and every "Eastern" time
    ''' here is really UTC.
    ''' </summary>
    Public ReadOnly Property Eastern As TimeZoneInfo
        Get
            If _eastern Is Nothing Then
                Try
                    _eastern = TimeZoneInfo.FindSystemTimeZoneById("Eastern Standard Time")
                Catch
                    _eastern = TimeZoneInfo.Utc
                End Try
            End If
            Return _eastern
        End Get
    End Property

    Public Function NowEastern() As Date
        Return TimeZoneInfo.ConvertTimeFromUtc(Date.UtcNow, Eastern)
    End Function

    ''' <summary>Convert a unix epoch (seconds or milliseconds) to Eastern.</summary>
    Public Function UnixToEastern(ByVal epoch As Long) As Date
        ' Values under 100,000,000,000 are taken as seconds and scaled to milliseconds, e.g.
        ' 1,700,000,000 becomes 1,700,000,000,000.
        Dim ms = If(epoch < 100000000000L, epoch * 1000L, epoch)
        Dim utc = New Date(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc).AddMilliseconds(ms)
        Return TimeZoneInfo.ConvertTimeFromUtc(utc, Eastern)
    End Function

    ''' <summary>
    ''' Convert an Eastern wall-clock timestamp to local time.
    ''' </summary>
    Public Function EasternToLocal(ByVal eastern As Date) As Date
        ' ConvertTime throws when a Local or Utc Kind disagrees with the source zone, so the Kind
        ' is cleared first.
        Dim spec = Date.SpecifyKind(eastern, DateTimeKind.Unspecified)
        Return TimeZoneInfo.ConvertTime(spec, RtiTime.Eastern, TimeZoneInfo.Local)
    End Function

    Public Function MinuteOfDay(ByVal t As Date) As Integer
        Return t.Hour * 60 + t.Minute
    End Function

    ''' <summary>
    ''' Pre starts at midnight, not 4:00, and Post runs to midnight: minutes 0-569 are Pre, 570-959
    ''' Regular, 960-1439 Post.
    ''' </summary>
    Public Function SessionOf(ByVal eastern As Date) As RtiSession
        Dim m = MinuteOfDay(eastern)
        If m < RegularOpenMinute Then Return RtiSession.Pre
        If m < RegularCloseMinute Then Return RtiSession.Regular
        Return RtiSession.Post
    End Function

    ''' <summary>
    ''' True when the cached RTI session is stale versus the current Eastern
    ''' time: a weekday past 9:35 whose last bar is older than five minutes
    ''' relative to now, or to the 16:00 close once the session is over.
    ''' </summary>
    Public Function IsSessionStale(ByVal lastBar As Date?, ByVal nowEastern As Date) As Boolean
        If Not lastBar.HasValue Then Return True
        If nowEastern.DayOfWeek = DayOfWeek.Saturday OrElse nowEastern.DayOfWeek = DayOfWeek.Sunday Then Return False
        ' After the 16:00 close the session freezes at the close.
        Dim sessionClose = nowEastern.Date.AddMinutes(RegularCloseMinute)
        ' After 16:00 the reference stays at the close, so a 15:59 bar is still fresh in the
        ' evening.
        Dim effective = If(nowEastern < sessionClose, nowEastern, sessionClose)
        ' Before 9:35 the session is not considered stale.
        If MinuteOfDay(effective) < RegularOpenMinute + 5 Then Return False
        ' The gap must be strictly more than five minutes: at 10:00 a 9:55 bar is not stale.
        Return (effective - lastBar.Value).TotalMinutes > 5
    End Function

    Public Function FloorToMinute(ByVal t As Date) As Date
        Return New Date(t.Year, t.Month, t.Day, t.Hour, t.Minute, 0)
    End Function

    ''' <summary>
    ''' Start-of-bucket for an n-minute interval, anchored to the regular
    ''' session open (or pre-open) so buckets divide the session cleanly.
    ''' </summary>
    Public Function BucketStart(ByVal eastern As Date, ByVal intervalMinutes As Integer) As Date
        ' Intervals of 1 or less, including 0 and negatives, floor to the minute, which also
        ' avoids dividing by zero.
        If intervalMinutes <= 1 Then Return FloorToMinute(eastern)
        Dim anchor As Integer
        Select Case SessionOf(eastern)
            Case RtiSession.Regular
                anchor = RegularOpenMinute
            Case RtiSession.Pre
                anchor = PreOpenMinute
            Case Else
                anchor = RegularCloseMinute
        End Select
        ' Only Pre times before 4:00 fall below their anchor. They are bucketed from midnight,
        ' e.g. 3:10 at 60 minutes gives 3:00.
        If MinuteOfDay(eastern) < anchor Then anchor = 0
        ' Example: 9:47 at 15 minutes gives (587 - 570) \ 15 = 1, so the bucket is 9:45. The last
        ' Pre bucket can be short: at 60 minutes the 9:00 bucket covers only 9:00-9:29.
        Dim idx = (MinuteOfDay(eastern) - anchor) \ intervalMinutes
        Return eastern.Date.AddMinutes(anchor + idx * intervalMinutes)
    End Function

    ''' <summary>
    ''' Calendar date that sits N trading days back from fromDate (Mon-Fri
    ''' only; holidays ignored).
    ''' </summary>
    Public Function TradingDaysBack(ByVal fromDate As Date, ByVal tradingDays As Integer) As Date
        ' fromDate itself is never counted. Monday with 1 gives Friday, and 0 or less returns
        ' fromDate's date.
        Dim r = fromDate.Date
        Dim n = tradingDays
        While n > 0
            r = r.AddDays(-1)
            If r.DayOfWeek <> DayOfWeek.Saturday AndAlso r.DayOfWeek <> DayOfWeek.Sunday Then n -= 1
        End While
        Return r
    End Function

    ''' <summary>
    ''' "%H" marks a single-letter custom format. A bare "H" would be read as a standard format
    ''' specifier, which it is not.
    ''' </summary>
    Private ReadOnly TimeFormats() As String = {
        "H:mm", "HH:mm", "H:mm:ss", "HH:mm:ss",
        "h:mm tt", "hh:mm tt", "h:mmtt", "hh:mmtt",
        "h tt", "htt", "%H", "HH"}

    ''' <summary>
    ''' Parse the supported time argument spellings to a minute-of-day
    ''' (0-1439): Excel time-serials, "H.mm" strings, decimal numbers,
    ''' time strings ("9:30", "9:30 PM"), or a DateTime.
    ''' </summary>
    Public Function TryParseTimeOfDay(ByVal value As Object, ByRef minuteOfDay As Integer) As Boolean
        ' -1 marks a failed parse.
        minuteOfDay = -1
        If value Is Nothing OrElse TypeOf value Is DBNull Then Return False
        If TypeOf value Is Date Then
            minuteOfDay = RtiTime.MinuteOfDay(CDate(value))
            Return True
        End If
        ' Numbers are Excel time serials. The whole part (the date) is dropped and the fraction is
        ' a share of 1440 minutes, e.g. 0.395833 * 1440 = 570, which is 9:30.
        If TypeOf value Is Double OrElse TypeOf value Is Single OrElse TypeOf value Is Decimal Then
            Dim serial = Convert.ToDouble(value, Globalization.CultureInfo.InvariantCulture)
            If serial < 0 Then Return False
            Dim frac = serial - Math.Floor(serial)
            ' The 0.0001 absorbs floating error just under a whole minute, and Mod 1440 wraps a
            ' result of 1440 to 0.
            minuteOfDay = CInt(Math.Floor(frac * 1440 + 0.0001)) Mod 1440
            Return True
        End If

        Dim s = value.ToString().Trim()
        If s = "" Then Return False

        Dim dt As Date
        ' This is tried before the numeric fallback so that "9.30" means 9:30, not 0.30 of a day.
        ' "9.75" fails here because 75 is not a minute, and it becomes 0.75 of a day, which is
        ' 18:00.
        If Date.TryParseExact(s, {"H.mm", "HH.mm"}, Globalization.CultureInfo.InvariantCulture,
                              Globalization.DateTimeStyles.None, dt) Then
            minuteOfDay = RtiTime.MinuteOfDay(dt)
            Return True
        End If

        ' Numeric fallback: the fractional part is read as a day fraction.
        Dim dbl As Double
        If Double.TryParse(s, Globalization.NumberStyles.Float,
                           Globalization.CultureInfo.InvariantCulture, dbl) AndAlso dbl <> Math.Floor(dbl) Then
            If dbl < 0 Then Return False
            Dim frac = dbl - Math.Floor(dbl)
            minuteOfDay = CInt(Math.Floor(frac * 1440 + 0.0001)) Mod 1440
            Return True
        End If

        Try
            ' Exact time spellings come first, then general invariant parsing, then the user's
            ' culture. A string holding only a date yields 0.
            If Date.TryParseExact(s, TimeFormats, Globalization.CultureInfo.InvariantCulture,
                                  Globalization.DateTimeStyles.None, dt) OrElse
               Date.TryParse(s, Globalization.CultureInfo.InvariantCulture,
                             Globalization.DateTimeStyles.None, dt) OrElse
               Date.TryParse(s, Globalization.CultureInfo.CurrentCulture,
                             Globalization.DateTimeStyles.None, dt) Then
                minuteOfDay = RtiTime.MinuteOfDay(dt)
                Return True
            End If
        Catch ex As FormatException
        End Try
        Return False
    End Function
End Module
