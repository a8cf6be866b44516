Imports System.Threading

''' <summary>
''' Background thread worker that fetches queued uncached API data
''' and caches it so the next workbook recalc finds everything ready.
'''
''' When async mode is on (publicvars.AsyncUdfFetchEnabled = True), this
''' worker drains the waitlist into the cache and then sends
''' MSG_ASYNC_RECALC (9997) to the add-in so a fresh recalc is triggered.
'''
''' File overrides in the temp folder:
'''   async_udf.off  disables background fetch
'''   async_udf.on   enables it
''' </summary>
Friend Module BackgroundFetchWorker

    Private _thread As Thread
    Public Const MSG_ASYNC_RECALC As Integer = 9997
    Private ReadOnly _sync As New Object
    ''' <summary>
    ''' Auto-reset event, so several Signal calls before the next wait cause just one wake-up.
    ''' </summary>
    Private ReadOnly _signal As New AutoResetEvent(False)
    Private _started As Boolean = False
    Private _startAttempted As Boolean = False

    ''' <summary>
    ''' Check the temp folder for async override files.
    ''' </summary>
    Public Sub InitAsyncUdfFlag()
        Try
            Dim tempFolder = XLLModule1.XLLContainer.GetTempFolder()
            If Not String.IsNullOrEmpty(tempFolder) Then
                If System.IO.File.Exists(System.IO.Path.Combine(tempFolder, "async_udf.off")) Then
                    publicvars.AsyncUdfFetchEnabled = False
                End If
                ' Checked after async_udf.off, so if both files exist the worker is enabled. With
                ' neither file, the current setting stays.
                If System.IO.File.Exists(System.IO.Path.Combine(tempFolder, "async_udf.on")) Then
                    publicvars.AsyncUdfFetchEnabled = True
                End If
            End If
        Catch
        End Try
    End Sub

    Public Sub StartWorker()
        SyncLock _sync
            ' Set only after Thread.Start succeeds, so a failed start can be retried by a later
            ' call.
            If _started Then Return

            ' When async mode is off, do not start the worker.
            If Not publicvars.AsyncUdfFetchEnabled Then
                ' Only nudge Excel if there is actually something queued.
                If GroupCalls.ApiCallWaitlistCount() > 0 Then
                    Try
                        AddinExpress.MSO.ADXAddinModule.CurrentInstance.SendMessage(MSG_ASYNC_RECALC, IntPtr.Zero, IntPtr.Zero)
                    Catch
                    End Try
                End If
                ' _started stays False here, so a later call after async mode is enabled can still
                ' start the thread.
                Return
            End If

            ' Async mode is on — commit to starting the worker.
            _startAttempted = True

            Try
                _thread = New Thread(AddressOf WorkerLoop)
                ' Background thread, so it does not keep the Excel process alive on exit.
                _thread.IsBackground = True
                _thread.Name = "NorriRia-BackgroundFetch"
                _thread.Priority = ThreadPriority.BelowNormal
                _thread.Start()
                _started = True
            Catch ex As Exception
                Try
                    Logging.LogMessageToFile(ex, "BackgroundFetchWorker.StartWorker")
                Catch
                End Try
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' True once async start was committed, even if the thread failed to start. Use IsRunning for a
    ''' live thread.
    ''' </summary>
    Public ReadOnly Property HasStarted As Boolean
        Get
            Return _startAttempted
        End Get
    End Property

    Public ReadOnly Property IsRunning As Boolean
        Get
            Try
                Return _started AndAlso _thread IsNot Nothing AndAlso _thread.IsAlive
            Catch
                Return False
            End Try
        End Get
    End Property

    Public Sub Signal()
        Try
            _signal.Set()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' This loop never returns. Any exception is logged and the next wait begins.
    ''' </summary>
    Private Sub WorkerLoop()
        While True
            Try
                ' Wait for a signal or the drain poll timeout, whichever comes
                ' first.
                _signal.WaitOne(publicvars.AsyncDrainPollMs)

                ' Without a signal the loop still wakes every AsyncDrainPollMs and checks again.
                If publicvars.RefreshingData Then
                    ' Skip while data is being refreshed.
                    Continue While
                End If

                If GroupCalls.ApiCallWaitlistCount() = 0 Then
                    ' Reset so progress shown to the UI does not stay stale when nothing is
                    ' queued.
                    publicvars.AsyncFetchRemaining = 0
                    Continue While
                End If

                ' Drain repeatedly until the waitlist is empty, a refresh
                ' starts, or the pass limit is reached.
                Dim didAnyWork As Boolean = False
                Dim passes As Integer = 0
                Do
                    If publicvars.RefreshingData Then Exit Do

                    Dim remaining = GroupCalls.ApiCallWaitlistCount()
                    If remaining = 0 Then Exit Do

                    ' Report progress to the UI
                    publicvars.AsyncFetchRemaining = remaining

                    ' Drain the waitlist into the cache and wait for completion.
                    GroupCalls.DrainWaitListToCache().GetAwaiter().GetResult()
                    ' Blocking on the drain task keeps passes strictly one after another on this
                    ' thread.
                    didAnyWork = True

                    passes += 1

                    ' Pause to let previous operations settle before
                    ' looping to check for more uncached items
                    Thread.Sleep(publicvars.AsyncSettleMs)

                    ' The 100-pass cap bounds this loop if items keep arriving. Leftovers are
                    ' handled on a later wake-up.
                    If GroupCalls.ApiCallWaitlistCount() <= 0 OrElse passes >= 100 Then Exit Do
                Loop

                ' Cleared even when the loop ended early on a refresh or the pass cap.
                publicvars.AsyncFetchRemaining = 0

                ' Send the recalc message after the full drain sequence is
                ' complete.
                If didAnyWork AndAlso Not publicvars.RefreshingData Then
                    ' Recalc is requested only after real work and never during a refresh.
                    Try
                        AddinExpress.MSO.ADXAddinModule.CurrentInstance.SendMessage(MSG_ASYNC_RECALC, IntPtr.Zero, IntPtr.Zero)
                    Catch ex As Exception
                        Try
                            Logging.LogMessageToFile(ex, "BackgroundFetchWorker.SendMessage")
                        Catch
                        End Try
                    End Try
                End If
            Catch ex As Exception
                ' Logging is guarded too, so a logging failure cannot end the worker thread.
                Try
                    Logging.LogMessageToFile(ex, "BackgroundFetchWorker.WorkerLoop")
                Catch
                End Try
            End Try
        End While
    End Sub

End Module
