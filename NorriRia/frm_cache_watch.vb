Imports System.Data

''' <summary>
''' The window that the NorriRiaCache() worksheet function opens: each entry of publicvars.mycache
''' with its value and expiry, read again every five seconds while the window is open.
''' </summary>
Public Class frm_cache_watch

    Private Sub frm_cache_watch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ShowCacheEntries()
    End Sub

    Private Sub RefreshTimer_Tick(sender As Object, e As EventArgs) Handles RefreshTimer.Tick
        ShowCacheEntries()
    End Sub

    Private Sub ShowCacheEntries()
        Dim entries As New DataTable()
        entries.Columns.Add("Key", GetType(String))
        entries.Columns.Add("Value", GetType(String))
        entries.Columns.Add("Expiration", GetType(DateTime))
        ' Every entry is the ExtendedCacheItem that ExtendedMemoryCache.Add stores.
        For Each entry As DictionaryEntry In publicvars.mycache.ShowContents()
            Dim item As ExtendedCacheItem = entry.Value
            entries.Rows.Add(entry.Key, Convert.ToString(item.Value), item.Expiration.LocalDateTime)
        Next
        GridControl1.DataSource = entries
        Me.Text = $"NorriRia Cache ({entries.Rows.Count} items)"
    End Sub
End Class
