Imports NorriRia.Common
Imports Xunit

' NorriRia.Forms' forms where the add-in opens them: the news form, as the ribbon's news button opens it, with
' the Benzinga provider that the add-in's NewsFactory makes from the saved options, reading the news
' the backend serves; the help hub from the ribbon's Functions Help button, with the common questions
' and the server status that it reads from the data stand-in.
<Collection("DataServer")>
Public Class NewsTests

    <Fact>
    Public Sub NewsFormListsTheNewsOfItsSymbols()
        Dim options = New ApplicationOptions()
        options.Load(Nothing)
        Dim provider = New NewsFactory(options, publicvars.mycache).CreateBenzingaNewsProvider()

        Using form = New Global.NorriRia.Forms.NewsForm(provider, "AAPL", "MSFT")
            form.Show()
            Dim grid = CType(form.Controls.Find("NewsGridControl", True).Single(), DevExpress.XtraGrid.GridControl)
            Dim news = CType(grid.DataSource, NewsModel())
            Assert.NotEmpty(news)
            Assert.Equal({"AAPL", "MSFT"}, news.Select(Function(item) item.Title.Split(" "c)(0)).Distinct().OrderBy(Function(x) x).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub FunctionsHelpButtonOpensTheHelpHub()
        RibbonTests.WithAddin(Sub(app, host, addin)
                                  Assert.True(host.Click("mxlsSearchAndHelp"))
                                  Dim help = System.Windows.Forms.Application.OpenForms.OfType(Of Global.NorriRia.Forms.frm_user_help)().Single()
                                  Try
                                      Assert.True(help.Visible)
                                      Assert.Single(help.Controls.Find("tileBar", True))
                                  Finally
                                      help.Close()
                                  End Try
                              End Sub)
    End Sub

    <Fact>
    Public Sub HelpHubListsTheCommonQuestionsAndShowsTheServerStatus()
        Using help = New Global.NorriRia.Forms.frm_user_help()
            help.Show()
            Dim questions = CType(CType(help.Controls.Find("GridControl2", True).Single(), DevExpress.XtraGrid.GridControl).MainView, DevExpress.XtraGrid.Views.Grid.GridView)
            Assert.Contains("How do I find a function?", Enumerable.Range(0, questions.DataRowCount).Select(Function(i) CStr(questions.GetRowCellValue(i, "Question"))))
            Dim tiles = CType(help.Controls.Find("tileBar", True).Single(), DevExpress.XtraBars.Navigation.TileBar)
            tiles.SelectedItem = tiles.Groups(0).Items.Single(Function(tile) tile.Name = "customersTileBarItem")
            Assert.Equal("customersNavigationPage", CType(help.Controls.Find("navigationFrame", True).Single(), DevExpress.XtraBars.Navigation.NavigationFrame).SelectedPage.Name)
            ' Every service of the stand-in answers OK, so the page shows apply_32x32, whose placeholder is green (error_32x32's is
            ' red). Mono's WebBrowser renders nothing and keeps no text, so the description can't be read back here.
            Dim picture = CType(CType(help.Controls.Find("ServerStatusPicture", True).Single(), DevExpress.XtraEditors.PictureEdit).EditValue, System.Drawing.Bitmap)
            Assert.Equal(System.Drawing.Color.FromArgb(0, 160, 0).ToArgb(), picture.GetPixel(0, 0).ToArgb())
        End Using
    End Sub
End Class
