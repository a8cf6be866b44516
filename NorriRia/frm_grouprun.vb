Imports System.Linq

''' <summary>
''' "Run Indicator Groups": the list holds exactly the display names that
''' AddinModule.RunMultipleIndicators matches, in its order. Run hands the checked names to it; it
''' then asks for the OHLC and volume ranges and the result cell.
''' </summary>
Public Class frm_grouprun
    Private Sub RunButton_Click(sender As Object, e As EventArgs) Handles RunButton.Click
        Dim indicators As String() = IndicatorsCheckedListBox.CheckedItems.Cast(Of String)().ToArray()
        Me.Hide()
        AddinModule.CurrentInstance.RunMultipleIndicators(indicators)
        Me.Close()
    End Sub
End Class
