Imports NorriRia.Common
Imports Xunit

' 002's news form, opened as the ribbon's news button opens it: with the Benzinga provider that the
' add-in's NewsFactory makes from the saved options, reading the news the backend serves.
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
End Class
