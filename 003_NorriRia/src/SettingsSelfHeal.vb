Imports System.Configuration

''' <summary>
''' Repairs the user settings before start-up reads them: a per-user config file that can't be
''' read is deleted, so the settings fall back to their defaults, as the licence check at start-up
''' does when it meets one. It never throws, since start-up calls it outside any Try.
''' </summary>
Public Module SettingsSelfHeal
    Public Sub EnsureSettingsHealthy()
        Try
            My.Settings.Reload()
            Dim userName = My.Settings.UserName
        Catch ex As ConfigurationErrorsException
            Try
                Dim config = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.PerUserRoamingAndLocal)
                If System.IO.File.Exists(config.FilePath) Then System.IO.File.Delete(config.FilePath)
                My.Settings.Reload()
            Catch inner As Exception
                Logging.LogMessageToFile(inner, Nothing)
            End Try
        Catch ex As Exception
            Logging.LogMessageToFile(ex, Nothing)
        End Try
    End Sub
End Module
