''' <summary>
''' Reports job progress in Excel's status bar through ExcelHelper.SetStatus. Init must run first,
''' because SetProgress prefixes every message with the job name stored there.
''' </summary>
Public Class ExcelProgressReporter
    Implements IProgressReporter
    Private _jobName As String

    Public Sub SetProgress(percents As Integer) Implements IProgressReporter.SetProgress
        ' The Integer is shown with two decimals, so 42 displays as "42.00 %".
        ExcelHelper.SetStatus($"{_jobName} - {percents:0.00} %")
    End Sub

    Public Sub Init(jobName As String) Implements IProgressReporter.Init
        ExcelHelper.SetStatus(String.Empty)
        _jobName = jobName
    End Sub

    Public Sub Done() Implements IProgressReporter.Done
        ExcelHelper.SetStatus("Done")
    End Sub
End Class
