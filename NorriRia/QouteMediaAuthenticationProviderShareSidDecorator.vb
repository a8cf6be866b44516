' Wraps an authentication provider as one process-wide instance that caches session IDs per
' auth-URL-and-user key. It shares them with other processes through a JSON file in the user's
' application data folder. GetSid serves a cached SID, reloads the file when the entry is missing
' or expired, and revalidates a live SID with the server at most every five minutes. Otherwise it
' calls ForceAuthenticate, which gets a fresh SID from the wrapped provider and writes the cache
' back to the file. Failed sign-ins start an exponential backoff, during which GetSid returns
' Nothing instead of calling the server when no usable SID is cached. Cross-process file access is
' guarded by a companion .lock file that is created exclusively.
Imports Newtonsoft.Json
Imports NorriRia.Common
Imports System.Security.Authentication

Public Class QouteMediaAuthenticationProviderShareSidDecorator
    Implements IAuthenticationProvider
    ''' <summary>
    ''' Five minutes (300000 ms), used both as GetSid's revalidation interval and as the longest
    ''' wait for another process's lock file.
    ''' </summary>
    Private Const MaxWaitMiliSeconds = 5 * 60 * 1000
    Private ReadOnly _originalProvider As IAuthenticationProvider
    Private ReadOnly _applicationOptions As IApplicationOptions
    ''' <summary>
    ''' _user and _authUrl override the option values in GetKey when they are not Nothing.
    ''' </summary>
    Private _user As String
    Private _authUrl As String
    Private _sharedStorageFilePath As String
    Private _lockFilePath As String
    ''' <summary>
    ''' Starts at construction, so the first server revalidation in GetSid happens only once the
    ''' instance is more than five minutes old.
    ''' </summary>
    Private lastSessionValidationTime As DateTime = DateTime.Now

    ''' <summary>
    ''' Shared across the process and replaced wholesale by RestoreCacheFromFile; keys are GetKey
    ''' strings compared case-sensitively.
    ''' </summary>
    Private Shared sidCache As New Dictionary(Of String, UserSessionInfo)()

    Private Shared _instance As QouteMediaAuthenticationProviderShareSidDecorator
    Private Shared ReadOnly _instanceLock As New Object()
    ''' <summary>
    ''' Serialises GetSid, ForceAuthenticate, IsSessionValid and cache clearing within the process.
    ''' SyncLock is reentrant, so GetSid can call IsSessionValid and ForceAuthenticate while it
    ''' holds this lock.
    ''' </summary>
    Private Shared ReadOnly _authenticationLock As New Object()

    Private ReadOnly Property SharedStorageFilePath() As String
        Get
            ' The path is computed once and memoised; the NorriRia folder is created on first use
            ' so that later file opens and lock-file creation find the directory.
            If String.IsNullOrEmpty(_sharedStorageFilePath) Then
                Dim localAppData = Environment.GetFolderPath(
                    Environment.SpecialFolder.ApplicationData)

                Dim sharedAppData = IO.Path.Combine(localAppData, "NorriRia")
                If (Not IO.Directory.Exists(sharedAppData)) Then
                    IO.Directory.CreateDirectory(sharedAppData)
                End If

                _sharedStorageFilePath = IO.Path.Combine(sharedAppData, "shared_sid_storage.json")
            End If

            Return _sharedStorageFilePath
        End Get
    End Property

    Private ReadOnly Property LockFilePath() As String
        Get
            If String.IsNullOrEmpty(_lockFilePath) Then
                ' This is the same path with .json replaced by .lock, giving
                ' shared_sid_storage.lock beside the cache file.
                _lockFilePath = SharedStorageFilePath.Replace(".json", ".lock")
            End If

            Return _lockFilePath
        End Get
    End Property

    ''' <summary>
    ''' Double-checked locking creates the instance once; arguments passed on later calls are
    ''' ignored, so the first caller's wrapped provider and options stay in use.
    ''' </summary>
    Public Shared Function GetInstance(originalProvider As IAuthenticationProvider, applicationOptions As IApplicationOptions) _
        As QouteMediaAuthenticationProviderShareSidDecorator

        If _instance Is Nothing Then
            SyncLock _instanceLock
                If _instance Is Nothing Then
                    _instance = New QouteMediaAuthenticationProviderShareSidDecorator(originalProvider, applicationOptions)
                End If
            End SyncLock
        End If
        Return _instance
    End Function

    ''' <summary>
    ''' Private so that GetInstance is the only way to obtain the decorator.
    ''' </summary>
    Private Sub New(originalProvider As IAuthenticationProvider, applicationOptions As IApplicationOptions)
        _originalProvider = originalProvider
        _applicationOptions = applicationOptions
        Logging.LogMessageToFile("Singleton Auth Provider: New instance created.")
    End Sub

    Public Function WithAuthenticationUrl(url As String) As IAuthenticationProvider Implements IAuthenticationProvider.WithAuthenticationUrl
        _authUrl = url

        _originalProvider.WithAuthenticationUrl(url)
        Return Me
    End Function

    Public Function WithUser(user As String) As IAuthenticationProvider Implements IAuthenticationProvider.WithUser
        ' Because the instance is shared, changing the user here changes the cache key for every
        ' caller.
        _user = user

        _originalProvider.WithUser(user)
        Return Me
    End Function

    Public Function WithPassword(password As String) As IAuthenticationProvider Implements IAuthenticationProvider.WithPassword
        _originalProvider.WithPassword(password)
        Return Me
    End Function

    ''' <summary>
    ''' Backoff state, changed only while _authenticationLock is held.
    ''' </summary>
    Private _authFailures As Integer = 0
    Private _nextAuthAttempt As DateTime = DateTime.MinValue
    Private Const MaxBackoffSeconds As Integer = 15 * 60

    Private Sub RecordAuthFailure()
        _authFailures += 1
        ' The delay doubles per failure, with the exponent capped at 10: 1 failure gives 2s, 3
        ' give 8s, 9 give 512s, and 10 or more give 1024s, which the cap cuts to 900s.
        Dim backoff As Integer =
            Math.Min(CInt(2 ^ Math.Min(_authFailures, 10)), MaxBackoffSeconds)
        _nextAuthAttempt = DateTime.Now.AddSeconds(backoff)
        Logging.LogMessageToFile(
            $"Authentication failed {_authFailures} time(s); next attempt in {backoff}s")
    End Sub

    Private Sub ClearAuthFailures()
        If _authFailures > 0 Then
            Logging.LogMessageToFile(
                $"Authentication succeeded after {_authFailures} failure(s); backoff cleared")
        End If
        _authFailures = 0
        _nextAuthAttempt = DateTime.MinValue
    End Sub

    Private Function InBackoff() As Boolean
        Return DateTime.Now < _nextAuthAttempt
    End Function

    ''' <summary>
    ''' Ends any backoff early so that the next GetSid whose cache misses goes to the server again.
    ''' </summary>
    Public Sub ForgetBackoff()
        SyncLock _authenticationLock
            ClearAuthFailures()
        End SyncLock
    End Sub

    Public Function GetSid() As String Implements IAuthenticationProvider.GetSid
        SyncLock _authenticationLock
            Dim key As String = GetKey()

            ' During backoff, a missing or empty cached SID yields Nothing without contacting the
            ' server; a cached non-empty SID lets the call continue as usual.
            If InBackoff() AndAlso
               (Not sidCache.ContainsKey(key) OrElse
                String.IsNullOrEmpty(sidCache(key).Sid)) Then
                Return Nothing
            End If

            ' A missing or expired entry triggers a reload from the shared file, which another
            ' process may have refreshed; the reload replaces the whole dictionary.
            If Not sidCache.ContainsKey(key) OrElse sidCache(key).ExpiredAt <= DateTime.Now Then
                RestoreCacheFromFile()
            Else
                ' A live entry is checked with the server only after more than five minutes since
                ' the last IsSessionValid call; a rejected SID is dropped and fetched again below.
                Dim doValidation = sidCache.ContainsKey(key) AndAlso (DateTime.Now - lastSessionValidationTime).TotalMilliseconds > MaxWaitMiliSeconds
                Dim sessionStillValid = If(doValidation, IsSessionValid(), True)
                If sessionStillValid = False Then
                    sidCache.Remove(key)
                End If
            End If
            ' Both checks repeat after the reload because the file may lack the key or hold an
            ' expired entry.
            If Not sidCache.ContainsKey(key) Then
                Logging.LogMessageToFile("GetSid: SID not in cache, re-authenticating")
                Return ForceAuthenticate()
            End If

            If sidCache(key).ExpiredAt <= DateTime.Now Then
                Logging.LogMessageToFile("GetSid: SID expired, re-authenticating")
                Return ForceAuthenticate()
            End If

            Return sidCache(key).Sid
        End SyncLock
    End Function

    Public Function ForceAuthenticate() As String Implements IAuthenticationProvider.ForceAuthenticate
        SyncLock _authenticationLock
            Dim key As String = GetKey()
            ' An exception from the wrapped call propagates before the cache or backoff state
            ' changes.
            Dim sid As String = _originalProvider.ForceAuthenticate()

            ' This drops every other key and any expired entry, so afterwards the cache holds at
            ' most the current key.
            CleanupOldCacheEntries(key)

            If String.IsNullOrEmpty(sid) Then
                ' Don't cache the failure; GetSid's backoff stops us
                ' from spamming the server.
                If sidCache.ContainsKey(key) Then
                    sidCache.Remove(key)
                End If
                ' The shared file is not rewritten on failure, so it still holds whatever was last
                ' stored.
                RecordAuthFailure()
                Logging.LogMessageToFile(
                    "ForceAuthenticate: authentication failed, nothing cached. Backing off.")
                Return Nothing
            End If

            ClearAuthFailures()

            If sidCache.ContainsKey(key) Then
                sidCache(key) = New UserSessionInfo(sid)
            Else
                sidCache.Add(key, New UserSessionInfo(sid))
            End If

            Logging.LogMessageToFile($"ForceAuthenticate: new SID cached for key '{key}'")

            ' Writing after each success lets other processes pick up this SID on their next
            ' reload instead of signing in themselves.
            StoreCacheToFile()
            Return sid
        End SyncLock
    End Function

    Private Sub CleanupOldCacheEntries(currentKey As String)
        ' Keys are collected first because a Dictionary cannot be changed while it is being
        ' enumerated.
        Dim keysToRemove As New List(Of String)

        ' Find all expired entries or except the current one
        For Each kvp In sidCache
            If kvp.Value.ExpiredAt <= DateTime.Now OrElse kvp.Key <> currentKey Then
                keysToRemove.Add(kvp.Key)
            End If
        Next

        ' Remove them all
        For Each keyToRemove In keysToRemove
            Logging.LogMessageToFile($"CleanupOldCacheEntries: Removing old cache entry '{keyToRemove}'")
            sidCache.Remove(keyToRemove)
        Next
    End Sub

    ''' <summary>
    ''' Shared, so it can run without an instance; the file is deleted only when the singleton
    ''' exists, because the path comes from it.
    ''' </summary>
    Public Shared Sub ClearAuthenticationCache()
        SyncLock _authenticationLock
            Logging.LogMessageToFile("ClearAuthenticationCache: Manually clearing SID cache")

            ' Clear the static dictionary
            sidCache.Clear()

            ' Also clear the cache file if it exists
            Try
                If _instance IsNot Nothing Then
                    Dim storageFile = _instance.SharedStorageFilePath
                    If IO.File.Exists(storageFile) Then
                        IO.File.Delete(storageFile)
                        Logging.LogMessageToFile("ClearAuthenticationCache: Deleted SID cache file")
                    End If
                End If
            Catch ex As Exception
                Logging.LogMessageToFile("ClearAuthenticationCache: Error deleting cache file")
                Logging.LogMessageToFile(ex)
            End Try
        End SyncLock
    End Sub

    Public Function IsSessionValid(Optional sid As String = Nothing) As Boolean Implements IAuthenticationProvider.IsSessionValid
        Dim key As String = GetKey()
        SyncLock _authenticationLock

            'Try validate using current SID
            Dim sidToValidate = If(sidCache Is Nothing OrElse Not sidCache.ContainsKey(key),
                             sid,
                             If(sid, sidCache(key).Sid))

            Dim sessionIsValid = _originalProvider.IsSessionValid(sidToValidate)
            ' This is reset after every check, passed or failed, which restarts GetSid's
            ' five-minute revalidation interval.
            lastSessionValidationTime = DateTime.Now
            Return sessionIsValid
        End SyncLock
    End Function
    Private Function GetKey() As String
        Dim authUrl = If(_authUrl, _applicationOptions.QuoteMediaAuthenticationUrl)
        Dim userName = If(_user, _applicationOptions.QuoteMediaUser)

        ' For example, URL U and user bob give "U_bob"; an unset URL or user falls back to the
        ' option values.
        Return $"{authUrl}_{userName}"
    End Function

    Private Sub RestoreCacheFromFile()
        ' A missing file leaves the in-memory cache as it is.
        If (Not IO.File.Exists(SharedStorageFilePath)) Then
            Return
        End If

        Try
            Try
                WaitForStorageIsAvailable()
                ' _fileLock only coordinates threads of this instance; the lock file is what
                ' coordinates other processes.
                SyncLock _fileLock
                    LockStorageFile()

                    Dim cache As String
                    Using reader As New IO.StreamReader(SharedStorageFilePath)
                        cache = reader.ReadToEnd()
                    End Using

                    ' An empty file resets the cache to an empty dictionary; a read or parse error
                    ' is logged and leaves the previous dictionary in place.
                    If (String.IsNullOrWhiteSpace(cache)) Then
                        sidCache = New Dictionary(Of String, UserSessionInfo)
                    Else
                        sidCache = JsonConvert.DeserializeObject(Of Dictionary(Of String, UserSessionInfo))(cache)
                    End If
                End SyncLock
            Catch ex As Exception
                Logging.LogMessageToFile("RestoreCacheFromFile: error restoring SID cache")
                Logging.LogMessageToFile(ex)
            End Try
        Finally
            ' This runs even when waiting or reading failed; UnlockStorageFile deletes the lock
            ' file only if this instance created it.
            UnlockStorageFile()
        End Try
    End Sub

    Private _fileLock As New Object()
    Private Sub StoreCacheToFile()
        Try
            Try
                WaitForStorageIsAvailable()

                SyncLock _fileLock
                    LockStorageFile()

                    ' FileMode.Create truncates the file, so it ends up holding only this
                    ' process's in-memory cache, replacing entries other processes wrote.
                    Using fs = IO.File.Open(SharedStorageFilePath, IO.FileMode.Create)
                        Using writer As New IO.StreamWriter(fs)

                            'write contents to file
                            Dim jsonString As String = JsonConvert.SerializeObject(sidCache, Formatting.Indented)
                            writer.Write(jsonString)
                        End Using
                    End Using
                End SyncLock
            Catch ex As Exception
                Logging.LogMessageToFile("StoreCacheToFile: Exception occurred.")
                Logging.LogMessageToFile(ex)
            End Try
        Finally
            UnlockStorageFile()
        End Try
    End Sub

    ''' <summary>
    ''' Polls every 100 ms while the lock file exists; after five minutes the file is treated as
    ''' abandoned, deleted, and the wait ends.
    ''' </summary>
    Private Sub WaitForStorageIsAvailable()
        'Try to limit endless lock (5min)
        Dim lockTimer As New Stopwatch
        lockTimer.Start()
        While IsStorageFileLocked()
            Threading.Thread.Sleep(100)

            If (lockTimer.ElapsedMilliseconds > MaxWaitMiliSeconds) Then
                Try
                    lockTimer.Stop()
                    IO.File.Delete(LockFilePath)
                Catch ex As Exception
                    Logging.LogMessageToFile(ex)
                End Try
                Return
            End If
        End While
    End Sub

    ''' <summary>
    ''' Set by LockStorageFile and cleared by UnlockStorageFile.
    ''' </summary>
    Private _ownsLockFile As Boolean

    ''' <summary>
    ''' CreateNew fails when the file already exists, which makes creating it an exclusive claim
    ''' across processes; on that failure it waits and tries again. An IOException while no lock
    ''' file exists is not caught and reaches the caller's catch.
    ''' </summary>
    Private Sub LockStorageFile()
        While True
            Try
                Using lockFile As New IO.FileStream(LockFilePath, IO.FileMode.CreateNew)
                End Using
                _ownsLockFile = True
                Return
            Catch ex As IO.IOException When IO.File.Exists(LockFilePath)
                WaitForStorageIsAvailable()
            End Try
        End While
    End Sub

    Private Sub UnlockStorageFile()
        ' Deleting only a lock file this instance created keeps a failed attempt from removing
        ' another process's lock.
        If (_ownsLockFile AndAlso IsStorageFileLocked()) Then
            IO.File.Delete(LockFilePath)
        End If
        _ownsLockFile = False
    End Sub

    Private Function IsStorageFileLocked() As Boolean
        Return IO.File.Exists(LockFilePath)
    End Function
End Class
