Imports NorriRia.Common
Imports Xunit

' 002's forms where the add-in opens them: the news form, as the ribbon's news button opens it, with
' the Benzinga provider that the add-in's NewsFactory makes from the saved options, reading the news
' the backend serves; the help hub from the ribbon's Functions Help button.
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
End Class
