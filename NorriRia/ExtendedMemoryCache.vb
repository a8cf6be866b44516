' Keeps string values in an in-memory cache where each entry's lifetime is worked out from its
' request URL, and can write the cache to a compressed file and read it back. Both Add overloads
' shorten and upper-case the key, wrap the value and an expiry in an ExtendedCacheItem, and store
' it through AddCacheItem; GetCacheValue unwraps it again. UrlCacheExpiration chooses the
' lifetime: either the end of a calendar period or an intraday span based on the URL's category
' and New York trading hours. SaveToFile and LoadFromFile use one file path and one lock, and
' loading goes through CacheFileBinder, which limits the types the formatter may create.
Imports System.Collections.Specialized
Imports System.Runtime.Caching
Imports System.IO
Imports System.IO.Compression
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Reflection
Imports NorriRia.Common

Public Class ExtendedMemoryCache
    Inherits MemoryCache
    Implements IApplicationCache

    ''' <summary>
    ''' Integer codes that UrlCacheException may return; UrlCacheExpiration matches them to choose a
    ''' calendar boundary.
    ''' </summary>
    Public Enum TimeException
        Daily = 1
        Weekly = 2
        Monthly = 3
        Quarterly = 4
    End Enum

    ''' <summary>
    ''' Added only to intraday expirations, not to calendar-period ones; zero or negative values add
    ''' nothing.
    ''' </summary>
    Public Shared Property ExtraCacheSeconds As Integer = 0

    ''' <summary>
    ''' Shared by every instance because they all read and write the same file path, so saves and
    ''' loads never overlap.
    ''' </summary>
    Private Shared _fileLock As New Object()

    Public Sub New(name As String, Optional config As NameValueCollection = Nothing)
        MyBase.New(name, config)
    End Sub

    ''' <summary>
    ''' Add or update a value in the cache using the smart Cache write option
    ''' </summary>
    ''' <param name="url">The Key to assign to the value</param>
    ''' <param name="data">The value to store in the cache</param>
    ''' <param name="shouldOverwrite">Determines whether items should be added or updated</param>
    ''' <remarks>In "write" mode, the cache is not watched for smart update, but instead we store the write until next expiration </remarks>
    Public Sub Add(url As String, data As String, Optional shouldOverwrite As Boolean = True) Implements IApplicationCache.Add
        ' derive cache expiration from URL, Granularity is Day
        ' convert url into shorter string for efficient disk seek
        url = XLLContainer.ShortURL(url).ToUpper()
        ' add to cache, with expiry
        Dim newData As New ExtendedCacheItem(data, ExtendedMemoryCache.UrlCacheExpiration(url))
        'add to regular cache
        Me.AddCacheItem(url, newData, shouldOverwrite)
    End Sub

    ''' <summary>
    ''' Always overwrites an existing entry, unlike the other overload where overwriting is
    ''' optional.
    ''' </summary>
    Public Sub Add(url As String, data As String, expiryTime As DateTime) Implements IApplicationCache.Add
        url = XLLContainer.ShortURL(url).ToUpper()
        'we will override expiry to avoid a live cache hit on top - It is never less than 30 seconds
        Dim minimumExpiration As DateTime = DateTime.Now.AddSeconds(30.0)
        ' A caller's expiry is raised to 30 seconds from now when it is earlier; for example, an
        ' expiry 10 seconds away becomes 30 seconds away.
        If expiryTime < minimumExpiration Then
            expiryTime = minimumExpiration
        End If
        Dim newData As New ExtendedCacheItem(data, expiryTime)
        'add to regular cache
        Me.AddCacheItem(url, newData, True)
    End Sub


    Public Function GetCacheValue(key As String) As String Implements IApplicationCache.GetCacheValue
        Dim cacheItem As CacheItem
        ' The key is upper-cased but not shortened, so a lookup must pass the same shortened form
        ' that Add stored.
        key = key.ToUpper()
        cacheItem = Me.GetCacheItem(key)
        If cacheItem Is Nothing Then
            Return Nothing
        Else
            Dim xCacheItem As ExtendedCacheItem
            ' Entries whose value is not an ExtendedCacheItem are treated as missing.
            xCacheItem = TryCast(cacheItem.Value, ExtendedCacheItem)
            If xCacheItem Is Nothing Then
                Return Nothing
            Else
                Return xCacheItem.Value
            End If
        End If
    End Function

    Public Sub Clear() Implements IApplicationCache.Clear

        ' When the cache is empty the user sees a message box and nothing else happens.
        If Me.GetCount() < 1 Then
            MsgBox("Cache is already empty.")
            Return
        End If

        For Each item As KeyValuePair(Of String, Object) In Me
            ' A failure on one entry is ignored, so the loop goes on to the remaining keys.
            Try
                Me.Remove(item.Key)
            Catch ex As Exception
                'item already removed, ignore.
            End Try
        Next

    End Sub

    Public Sub ClearKeys(ParamArray keys() As String) Implements IApplicationCache.ClearKeys
        If Me.GetCount() < 1 Then Return
        For Each key As String In keys
            Try
                Me.Remove(key)
            Catch ex As Exception
                'item already removed, ignore.
            End Try
        Next
    End Sub

    Public Sub ClearKeysStartingWith(pattern As String) Implements IApplicationCache.ClearKeysStartingWith
        If Me.GetCount() < 1 Then Return
        For Each item As KeyValuePair(Of String, Object) In Me
            Try
                ' Uses the default case-sensitive comparison, so the pattern must match the case
                ' of the stored key.
                If item.Key.StartsWith(pattern) Then Me.Remove(item.Key)
            Catch ex As Exception
                'item already removed, ignore.
            End Try
        Next
    End Sub

    Public Sub ClearDatasellerKeys(datasellerShortName As String) Implements IApplicationCache.ClearDatasellerKeys
        ' The short name is upper-cased to match the key format built by GetDatasellerKey. The
        ' prefix also matches longer short names, so ABC matches keys for ABCD.
        ClearKeysStartingWith($"DATASELLER_{datasellerShortName.ToUpper()}")
    End Sub

    Public Function GetDatasellerKey(datasellerShortName As String, symbol As String, metric As String) As Object Implements IApplicationCache.GetDatasellerKey
        Return $"DATASELLER_{datasellerShortName.ToUpper()}/{symbol.ToUpper()}/{metric.ToUpper()}"
    End Function

    Private Sub AddCacheItem(key As String, value As ExtendedCacheItem, shouldOverwrite As Boolean)
        ' Set replaces any existing entry. MemoryCache.Add keeps an existing entry and ignores the
        ' new value, which lets LoadFromFile avoid replacing fresher in-memory data.
        If shouldOverwrite Then
            Me.Set(key, value, value.Expiration)
        Else
            MyBase.Add(key, value, value.Expiration)
        End If
    End Sub

    Private Shared Function GetSecondsUntilNextSession() As Integer
        Try
            ' Uses the Windows zone ID, so the current time is New York local time with daylight
            ' saving applied.
            Dim nyTimeZone As TimeZoneInfo = TimeZoneInfo.FindSystemTimeZoneById("Eastern Standard Time")
            Dim nyNow As DateTime = TimeZoneInfo.ConvertTime(DateTime.UtcNow, nyTimeZone)

            ' Primary target: 4:00 AM NY time
            Dim nextSession As DateTime = nyNow.Date.AddHours(4)
            ' Targets 4:00 today, or 4:00 tomorrow once that time has passed. A Saturday or Sunday
            ' target moves to Monday. Example: Friday 10:00 gives Saturday 4:00, which becomes
            ' Monday 4:00, 66 hours or 237600 seconds away.
            If nyNow >= nextSession Then
                nextSession = nextSession.AddDays(1)
            End If

            ' If next = Saturday, push to Monday 4AM
            If nextSession.DayOfWeek = DayOfWeek.Saturday Then
                nextSession = nextSession.AddDays(2)
            ElseIf nextSession.DayOfWeek = DayOfWeek.Sunday Then
                nextSession = nextSession.AddDays(1)
            End If

            Dim seconds As Integer = CInt(Math.Floor((nextSession - nyNow).TotalSeconds))
            ' Clamped to between one hour and three days. Thursday 3:30 gives 1800 seconds, which
            ' is raised to 3600.
            Return Math.Max(3600, Math.Min(seconds, 259200)) ' min 1h, max 3 days
        Catch ex As Exception
            ' A missing time zone or any other error falls back to four hours.
            Return 4 * 3600 ' fallback: 4 hours
        End Try
    End Function

    Private Shared Function IsMarketLikelyClosed() As Boolean
        Try
            Dim nyTimeZone As TimeZoneInfo = TimeZoneInfo.FindSystemTimeZoneById("Eastern Standard Time")
            Dim nyNow As DateTime = TimeZoneInfo.ConvertTime(DateTime.UtcNow, nyTimeZone)

            Dim nyDay = nyNow.DayOfWeek
            If nyDay = DayOfWeek.Saturday OrElse nyDay = DayOfWeek.Sunday Then
                Return True
            End If

            Dim hour = nyNow.Hour
            ' Outside 4:00 to 20:00 New York time on weekdays, and all weekend, counts as closed.
            ' An error counts as open, which leads to the shorter lifetime.
            If hour < 4 OrElse hour >= 20 Then
                Return True
            End If

            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function


    Private Shared Function UrlCacheExpiration(url As String) As DateTimeOffset
        ' "End of Day", "End of Week" or "End of Month" caching option.
        Dim forcedDateTime As DateTime
        Dim urlException As Nullable(Of Integer) = UrlCacheException(url)

        ' Calendar boundaries are returned directly, without the extra seconds or the 30-second
        ' floor applied to intraday spans.
        If urlException.HasValue Then
            Dim isForced As Boolean = True
            Select Case urlException
                Case TimeException.Daily
                    forcedDateTime = DateTime.Today.AddDays(1)
                Case TimeException.Weekly
                    ' Days until the next Monday, since Monday is 1. Example: Wednesday (3) gives
                    ' (1-3+7) Mod 7 = 5, so Monday at midnight. On a Monday it gives 0, which is
                    ' today's midnight.
                    forcedDateTime = DateTime.Today.AddDays((1 - DateTime.Today.DayOfWeek + 7) Mod 7)
                Case TimeException.Monthly
                    ' Goes back to the first of this month and then forward one month; 17 March
                    ' gives 1 March and then 1 April.
                    forcedDateTime = DateTime.Today.AddDays(-1 * DateTime.Today.Day + 1).AddMonths(1)
                Case TimeException.Quarterly
                    ' Uses floating division before Floor. May (5) gives 4/3+1 = 2.33, so quarter
                    ' 2, and the result is (2-1)*3+4 = month 7, 1 July. October to December reach
                    ' quarter 4 and roll to 1 January of next year.
                    Dim quarterValue = Math.Floor((DateTime.Today.Month - 1) / 3 + 1)
                    If quarterValue >= 4 Then
                        forcedDateTime = New DateTime(DateTime.Today.Year + 1, 1, 1)
                    Else
                        forcedDateTime = New DateTime(DateTime.Today.Year, (quarterValue - 1) * 3 + 4, 1)
                    End If
                Case Else
                    isForced = False
            End Select
            If isForced Then
                Return New DateTimeOffset(forcedDateTime)
            End If
        End If

        Dim forcedDatetimeIntraDay As DateTime
        Dim baseKey = ""
        If publicvars.QuoteMedia IsNot Nothing Then
            baseKey = publicvars.QuoteMedia.CacheKeyBase.ToUpper()
        End If

        ' Keys that contain the streaming feed's base key always live 24 hours, whatever their
        ' category.
        If baseKey <> "" AndAlso url.ToUpper().Contains(baseKey) Then
            ' For streaming QuoteMedia data, 24 hours
            forcedDatetimeIntraDay = DateTime.Now.AddHours(24)
        Else
            ' Long_Time, Medium_Time and Short_Time are second counts defined elsewhere. Short and
            ' any unrecognised category both use Medium_Time while the market is likely closed and
            ' Short_Time otherwise.
            Select Case XLLContainer.url_cache_time(url)
                Case "Daily"
                    forcedDatetimeIntraDay = DateTime.Now.AddSeconds(GetSecondsUntilNextSession())
                Case "Long"
                    forcedDatetimeIntraDay = DateTime.Now.AddSeconds(Long_Time)
                Case "Medium"
                    forcedDatetimeIntraDay = DateTime.Now.AddSeconds(Medium_Time)
                Case "Short"
                    If IsMarketLikelyClosed() Then
                        forcedDatetimeIntraDay = DateTime.Now.AddSeconds(Medium_Time)
                    Else
                        forcedDatetimeIntraDay = DateTime.Now.AddSeconds(Short_Time)
                    End If
                Case Else
                    If IsMarketLikelyClosed() Then
                        forcedDatetimeIntraDay = DateTime.Now.AddSeconds(Medium_Time)
                    Else
                        forcedDatetimeIntraDay = DateTime.Now.AddSeconds(Short_Time)
                    End If
            End Select
        End If

        'add extra config time
        If ExtendedMemoryCache.ExtraCacheSeconds > 0 Then
            forcedDatetimeIntraDay = forcedDatetimeIntraDay.AddSeconds(ExtendedMemoryCache.ExtraCacheSeconds)
        End If
        forcedDateTime = forcedDatetimeIntraDay

        'we will override expiry to avoid a live cache hit on top - It is never less than 30 seconds
        Dim minimumExpiration As DateTime = DateTime.Now.AddSeconds(30.0)
        ' Same 30-second floor as the explicit-expiry Add, applied after the extra seconds are
        ' added.
        If forcedDateTime < minimumExpiration Then
            forcedDateTime = minimumExpiration
        End If
        UrlCacheExpiration = New DateTimeOffset(forcedDateTime)
    End Function

    Private Shared Function UrlCacheException(url As String) As Nullable(Of Integer)
        ' Since the intent is to cache the smallest market period required, we only need to treat industry data 
        ' which doesn't change during day
        url = url.ToLower()
        Return Nothing
    End Function


    Public Function ShowContents() As Hashtable Implements IApplicationCache.ShowContents
        Dim comprehensiveCache As New Hashtable()
        Try
            ' Copies entries into a Hashtable. If enumeration throws, the partial copy is
            ' returned.
            For Each item As KeyValuePair(Of String, Object) In Me
                comprehensiveCache.Add(item.Key, item.Value)
            Next
        Catch ex As Exception
        End Try
        Return comprehensiveCache
    End Function

    Private Shared Function GetCacheFilePath() As String
        Return Path.Combine(XLLContainer.GetTempFolder(), "DataFile.dat")
    End Function

    ''' <summary>
    ''' Saves the cache to a file
    ''' </summary>
    Public Sub SaveToFile() Implements IApplicationCache.SaveToFile
        Try
            ' An empty cache returns early and leaves any earlier file in place.
            If Me.GetCount() = 0 Then
                Return
            End If


            SyncLock _fileLock
                Dim path As String = GetCacheFilePath()
                Dim comprehensiveCache As New Hashtable()
                ' Takes a snapshot into a Hashtable so the formatter serialises a single object
                ' graph. FileMode.Create truncates the previous file.
                For Each item As KeyValuePair(Of String, Object) In Me
                    comprehensiveCache.Add(item.Key, item.Value)
                Next

                Using fileStream As New FileStream(path, FileMode.Create)
                    Using gzipStream As New GZipStream(fileStream, CompressionMode.Compress)
                        Dim formatter As New BinaryFormatter()
                        formatter.Serialize(gzipStream, comprehensiveCache)
                    End Using
                End Using
            End SyncLock

        Catch ex As Exception
            ' Errors are logged and printed, and the in-memory cache is unaffected.
            LogMessageToFile(ex) ' Log any exceptions and keep trying to serialize incoming data
            Console.WriteLine("Failed to save cache. Reason: " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the cache from a file
    ''' </summary>
    Public Sub LoadFromFile() Implements IApplicationCache.LoadFromFile
        Try
            Dim filePath As String = GetCacheFilePath()

            ' No file means nothing to load, and the cache stays as it is.
            If Not File.Exists(filePath) Then
                Return
            End If


            SyncLock _fileLock
                Dim comprehensiveCache As Hashtable
                Using fileStream As New FileStream(filePath, FileMode.Open)
                    Using gzipStream As New GZipStream(fileStream, CompressionMode.Decompress)
                        Dim formatter As New BinaryFormatter()
                        formatter.Binder = New CacheFileBinder()
                        comprehensiveCache = CType(formatter.Deserialize(gzipStream), Hashtable)
                    End Using
                End Using
                ' Entries are re-added with their stored expirations and without overwriting, so
                ' keys already in memory take precedence over the file.
                For Each cacheItem In comprehensiveCache
                    ' Add the item back to the cache
                    Me.AddCacheItem(cacheItem.Key, cacheItem.Value, False)
                Next
            End SyncLock

        Catch ex As Exception
            ' Ignore
        End Try
    End Sub

    ''' <summary>
    ''' Clears the cache file
    ''' </summary>
    Public Sub ClearFile() Implements IApplicationCache.ClearFile
        Try
            Dim filePath As String = GetCacheFilePath()

            If File.Exists(filePath) Then
                File.Delete(filePath)
                MsgBox("Cache deleted successfully.")
            Else
                MsgBox("Cache file does not exist.")
            End If
        Catch ex As Exception
            LogMessageToFile(ex)
            Console.WriteLine("Failed to clear cache file. Reason: " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Limits the types read from the cache file to the cache's own types and plain value types
    ''' </summary>
    Private NotInheritable Class CacheFileBinder
        Inherits SerializationBinder

        ''' <summary>
        ''' Types from other assemblies that may be created when reading the file, in addition to
        ''' primitives and arrays of any of these.
        ''' </summary>
        Private Shared ReadOnly _valueTypes As Type() = {
            GetType(Hashtable), GetType(String), GetType(Decimal), GetType(DateTime),
            GetType(DateTimeOffset), GetType(TimeSpan), GetType(Object)}

        Public Overrides Function BindToType(assemblyName As String, typeName As String) As Type
            Dim requested As String = New AssemblyName(assemblyName).Name
            ' For names from this class's or ExtendedCacheItem's assembly, only non-generic,
            ' non-array types found in that assembly are returned. A name with a bracket, or one
            ' not found, throws.
            For Each known As Assembly In {GetType(ExtendedMemoryCache).Assembly, GetType(ExtendedCacheItem).Assembly}
                If String.Equals(known.GetName().Name, requested, StringComparison.OrdinalIgnoreCase) Then
                    If Not typeName.Contains("[") Then
                        Dim ownType As Type = known.GetType(typeName, False)
                        If ownType IsNot Nothing Then Return ownType
                    End If
                    Throw New SerializationException("Unexpected type in cache file: " & typeName)
                End If
            Next

            ' Any other assembly's type is resolved by its full name and accepted only if
            ' IsAllowedType passes. For example, a String array is accepted and a generic List is
            ' rejected.
            Dim resolved As Type = Type.GetType(typeName & ", " & assemblyName, False)
            If resolved IsNot Nothing AndAlso IsAllowedType(resolved) Then
                Return resolved
            End If
            Throw New SerializationException("Unexpected type in cache file: " & typeName)
        End Function

        Private Shared Function IsAllowedType(t As Type) As Boolean
            ' Array types are checked through their element type, recursively for nested arrays.
            If t.IsArray Then Return IsAllowedType(t.GetElementType())
            Return t.IsPrimitive OrElse Array.IndexOf(_valueTypes, t) >= 0
        End Function
    End Class
End Class
