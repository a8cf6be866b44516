Imports System.Configuration

''' <summary>
''' Repairs the user settings before start-up reads them: a per-user config file that can't be
''' read is deleted, so the settings fall back to their defaults, as the licence check at start-up
''' does when it meets one. It never throws, since start-up calls it outside any Try.
''' </summary>
Public Module SettingsSelfHeal
    Public Sub EnsureSettingsHealthy()
        ' The roaming and the local file may both be unreadable: each read names the first bad one.
        For attempt = 0 To 2
            Try
                My.Settings.Reload()
                Dim userName = My.Settings.UserName
                Exit For
            Catch ex As ConfigurationErrorsException When attempt < 2 AndAlso System.IO.File.Exists(ex.Filename)
                Try
                    System.IO.File.Delete(ex.Filename)
                Catch inner As Exception
                    Logging.LogMessageToFile(inner, Nothing)
                    Exit For
                End Try
            Catch ex As Exception
                Logging.LogMessageToFile(ex, Nothing)
                Exit For
            End Try
        Next
        ' A Save writes each setting that was never assigned as empty (under Mono), and a Reload
        ' forgets the assignments: each is assigned once and saved, so the file holds its value.
        Try
            For Each setting As SettingsProperty In My.Settings.Properties
                My.Settings(setting.Name) = My.Settings(setting.Name)
            Next
            My.Settings.Save()
        Catch ex As Exception
            Logging.LogMessageToFile(ex, Nothing)
        End Try
    End Sub
End Module
