' Shows a web page from the shared WebChartURL in an embedded browser and picks the layout from
' how that address ends. Toolbar buttons copy the browser area from the screen into temp.jpg in
' the add-in's temp folder. They then set the shared which_social_media value and open
' frm_text_social, so both the image and the value are in place when that form appears. Popup
' requests from the page are redirected to the system's default handler.
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Commands
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraPivotGrid
Imports DevExpress.XtraPivotGrid.Selection
Imports EO.WebBrowser
Public Class frm_web_chart
    Private Sub frm_web_chart_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Strings.Right returns the last n characters, or the whole string if it is shorter. An
        ' address ending in "stocks" hides the top panel so the page fills the form.
        If Strings.Right(WebChartURL, 6) = "stocks" Then
            Me.SplitContainer1.Panel1.Hide()
            WebView2.LoadUrl(WebChartURL)

        End If

        ' The size is read before any change, so the scaling below works from the designer size.
        Dim formHeight As Integer = Me.Height

        Dim formWidth As Integer = Me.Width
        ' Addresses ending in "range" only enlarge the form and are loaded by the last branch. For
        ' example, a 600 by 800 form becomes 780 high and 960 wide, with the Double result
        ' converted back to Integer.
        If Strings.Right(WebChartURL, 5) = "range" Then
            Me.Height = formHeight * 1.3
            Me.Width = formWidth * 1.2

        End If

        If Strings.Right(WebChartURL, 13) = "businessquant" Then
            Me.SplitContainer1.Panel1.Hide()
            WebView2.LoadUrl(WebChartURL)

        End If
        ' The endings "stocks" and "businessquant" cannot both match, so each address is loaded by
        ' exactly one of the three branches.
        If Strings.Right(WebChartURL, 6) <> "stocks" AndAlso Strings.Right(WebChartURL, 13) <> "businessquant" Then
            Me.SplitContainer1.Panel1.Show()
            WebView2.LoadUrl(WebChartURL)
        End If
    End Sub

    ''' <summary>
    ''' Copies a form-sized area, starting at the client origin, from the screen into the bitmap and
    ''' then opens the text form tagged "Twitter".
    ''' </summary>
    Private Sub TwitterToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' Get the screen data into a bitmap.
        Dim bm As New Bitmap(WebControl2.Width, WebControl2.Height)
        Using gr As Graphics = Graphics.FromImage(bm)
            gr.CopyFromScreen(PointToScreen(New Point(0, 0)), _
                New Point(0, 0), New Size(Me.Width, Me.Height))
        End Using

        ' Save a temporary image file.
        bm.Save(XLLModule1.XLLContainer.GetTempFolder & "\" & "temp.jpg")

        which_social_media = "Twitter"
        Dim frm As New frm_text_social
        frm.Show()
    End Sub

    ''' <summary>
    ''' Same capture as above, tagged "Stocktwits".
    ''' </summary>
    Private Sub StocktwitsToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' Get the screen data into a bitmap.
        Dim bm As New Bitmap(Me.Width, Me.Height)
        Using gr As Graphics = Graphics.FromImage(bm)
            gr.CopyFromScreen(PointToScreen(New Point(0, 0)), _
                New Point(0, 0), New Size(Me.Width, Me.Height))
        End Using

        ' Save a temporary image file.
        bm.Save(XLLModule1.XLLContainer.GetTempFolder & "\" & "temp.jpg")

        which_social_media = "Stocktwits"
        Dim frm As New frm_text_social
        frm.Show()
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs)
        ' Get the screen data into a bitmap.
        Dim bm As New Bitmap(Me.Width, Me.Height)
        Using gr As Graphics = Graphics.FromImage(bm)
            gr.CopyFromScreen(PointToScreen(New Point(0, 0)), _
                New Point(0, 0), New Size(Me.Width, Me.Height))
        End Using

        ' Save a temporary image file.
        bm.Save(XLLModule1.XLLContainer.GetTempFolder & "\" & "temp.jpg")

        which_social_media = "Stocktwits"
        Dim frm As New frm_text_social
        frm.Show()
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs)
        ' Get the screen data into a bitmap.
        Dim bm As New Bitmap(Me.Width, Me.Height)
        Using gr As Graphics = Graphics.FromImage(bm)
            gr.CopyFromScreen(PointToScreen(New Point(0, 0)), _
                New Point(0, 0), New Size(Me.Width, Me.Height))
        End Using

        ' Save a temporary image file.
        bm.Save(XLLModule1.XLLContainer.GetTempFolder & "\" & "temp.jpg")

        which_social_media = "Twitter"
        Dim frm As New frm_text_social
        frm.Show()
    End Sub

    ''' <summary>
    ''' PointToScreen turns the client point below the top panel into screen coordinates, so only
    ''' the second panel, where the browser sits, is captured.
    ''' </summary>
    Private Sub ToolStripButton1_Click_1(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        ' Get the screen data into a bitmap.
        Dim bm As New Bitmap(Me.SplitContainer1.Panel2.Width, Me.SplitContainer1.Panel2.Height)
        Using gr As Graphics = Graphics.FromImage(bm)
            gr.CopyFromScreen(PointToScreen(New Point(0, Me.SplitContainer1.Panel1.Height)), _
                New Point(0, 0), New Size(Me.SplitContainer1.Panel2.Width, Me.SplitContainer1.Panel2.Height))
        End Using

        ' Save a temporary image file.
        bm.Save(XLLModule1.XLLContainer.GetTempFolder & "\" & "temp.jpg")
        ' Disposing after the save releases the bitmap's image handle before the next capture
        ' overwrites the same file.
        bm.Dispose()

        ' The value is set before Show so the new form can read it when it opens.
        which_social_media = "Twitter"
        Dim frm As New frm_text_social
        frm.Show()
    End Sub

    Private Sub ToolStripButton2_Click_1(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        ' Get the screen data into a bitmap.
        Dim bm As New Bitmap(Me.SplitContainer1.Panel2.Width, Me.SplitContainer1.Panel2.Height)
        Using gr As Graphics = Graphics.FromImage(bm)
            gr.CopyFromScreen(PointToScreen(New Point(0, Me.SplitContainer1.Panel1.Height)), _
                New Point(0, 0), New Size(Me.SplitContainer1.Panel2.Width, Me.SplitContainer1.Panel2.Height))
        End Using

        ' Save a temporary image file.
        bm.Save(XLLModule1.XLLContainer.GetTempFolder & "\" & "temp.jpg")
        bm.Dispose()

        which_social_media = "Stocktwits"
        Dim frm As New frm_text_social
        frm.Show()
    End Sub

    ''' <summary>
    ''' Instead of opening a popup window, shows a system-modal notice and hands the site's address
    ''' to the operating system to open.
    ''' </summary>
    Private Sub WebView2_NewWindow(sender As Object, e As NewWindowEventArgs) Handles WebView2.NewWindow
        MsgBox("Please go to Stocktwits.com, create an account and then enter username and the password here.", MsgBoxStyle.SystemModal + MsgBoxStyle.OkOnly, "NorriRia")
        Process.Start("https://stocktwits.com")

    End Sub

    Private Sub WebView2_UrlChanged(sender As Object, e As EventArgs) Handles WebView2.UrlChanged

    End Sub
End Class
