Public Class ApplyLicense
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Try
            Process.Start("http://norriria.com/pricing/")
        Catch
        End Try
    End Sub
    Private Sub HyperlinkLabelControl1_Click(sender As Object, e As EventArgs) Handles HyperlinkLabelControl1.Click
        Process.Start("http://norriria.com/pricing/")
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        Try
            Dim latest_version As String = ""
            Dim current_version As String
            Try
                latest_version = FetchControlPlane(mainurlforapisetting & "activeclientversion")
            Catch ex As Exception
                LogMessageToFile(ex, Nothing)
            End Try

            ' A failed fetch leaves latest_version empty, so no connection, "NA", "N/A" or a
            ' non-numeric reply all stop here before any licence is applied.
            If latest_version = "" Or latest_version = "NA" Or latest_version = "N/A" Or latest_version = Nothing OrElse Not IsNumeric(latest_version.Replace(".", "")) Then
                MsgBox("Please check if you are connected to the internet or try after sometime")
                Exit Sub
            End If
            ' debug1 collects the fetched and installed versions and step markers, showing how far
            ' activation got.
            debug1 = latest_version
            current_version = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString()
            debug1 = debug1 & current_version
            latest_version = CStr(CInt(latest_version.Replace(".", "")))
            debug1 = debug1 & "#1"
            current_version = CStr(CInt(current_version.Replace(".", "")))
            debug1 = debug1 & "#2"
            ' The licence is applied only when the installed version is equal to or newer than the
            ' published one.
            If Not CInt(current_version) < CInt(latest_version) Then
                Licensing.ApplyLicense(TextEdit1.Text.Trim)
                debug1 = debug1 & "#3"
            Else
                MsgBox("Please upgrade to the latest version of the software to apply this license. Check the versions at https://norriria.com/version-history/")
                Me.Close()
                Exit Sub
            End If
            Dim sql_for_exception As String = "insert into [norriria].[dbo].[norriria_exceptions] values ('" & debug1 & "', CURRENT_TIMESTAMP, '" & My.Settings.UserName & "');"
            Me.Close()
        Catch ex As Exception
            LogMessageToFile(ex, Nothing)
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
