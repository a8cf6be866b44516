' Resamples OHLC bars into coarser periods by sorting them by date, grouping on each bar's
' GetStartOfInterval(timePeriod) key, and merging each group into one bar: first open, highest
' high, lowest low, last close, and summed volume.
Imports System.Runtime.CompilerServices
Imports NorriRia.Common

Module OpenHighLowCloseModelExtensions
    <Extension()>
    Function ConvertTo(ByRef intervals() As OpenHighLowCloseModel, ByVal timePeriod As Integer) As OpenHighLowCloseModel()

        Dim intData = (From m In intervals Order By m.Date).ToArray

        Dim convDates = intData.GroupBy(Function(x) x.Date.GetStartOfInterval(timePeriod))
        ' Open and close are taken by position within each group, and GroupBy keeps the source
        ' order, so they depend on the date sort done first.
        Dim convData = (From x In convDates Select New OpenHighLowCloseModel(
                                    x.Key,
                                    x.FirstOrDefault.Open,
                                    x.Max(Function(m) m.High),
                                    x.Min(Function(m) m.Low),
                                    x.LastOrDefault.Close,
                                    x.Sum(Function(m) m.Volume))).ToArray
        Return convData
    End Function

End Module
