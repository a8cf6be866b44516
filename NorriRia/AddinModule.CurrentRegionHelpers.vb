' Helpers that read the active Excel sheet's current region from the user's selection and format
' ranges. StartRowCR finds the header row, and FirstColinCR and LastColinCR give the leftmost and
' rightmost selected columns. The scanning functions walk that header row between those columns.
' Headers shaped like "STOCK-SUFFIX" are split at the dash to list stocks or candle patterns. Each
' scan recomputes the row and column bounds from the current selection, so results follow whatever
' is selected when called.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports AddinExpress.MSO
Imports Microsoft.Office.Core
Imports System.Linq
Imports System
Imports Microsoft.Office.Interop


Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    Public Sub formatRange(ByVal range As Excel.Range)
        Try

            ' Screen updating is restored in Finally, so it comes back on even if a property set
            ' fails; any exception is swallowed.
            ExcelApp.ScreenUpdating = False

            With range
                .HorizontalAlignment = Excel.Constants.xlCenter
                .VerticalAlignment = Excel.Constants.xlCenter
            End With

            With range.Font
                .Color = -11711155
            End With

        Catch ex As Exception
        Finally
            ExcelApp.ScreenUpdating = True
        End Try


    End Sub

    Public Function LastRowinAR() As Integer

        ' End(xlDown) from a cell with nothing below jumps to the sheet's last row, so anything
        ' past 100000 is treated as no data below and the selection's own row is returned.
        If ExcelApp.Selection.end(Excel.XlDirection.xlDown).row > 100000 Then
            LastRowinAR = ExcelApp.Selection.row
        Else
            LastRowinAR = ExcelApp.Selection.end(Excel.XlDirection.xlDown).row
        End If

    End Function

    Public Function StockCountinActiveRegion() As Integer

        Dim L As New List(Of String)
        Dim i As Integer = 0
        Dim m As List(Of String)
        ' InStr returns the dash's position, and any nonzero value counts as True. For example,
        ' "AAPL-Close", "AAPL-CDLDOJI" and "MSFT-Close" give prefixes AAPL, AAPL and MSFT, for a
        ' count of 2.
        For Each a In (ExcelApp.ActiveSheet.range(ExcelApp.ActiveSheet.cells(StartRowCR, FirstColinCR), ExcelApp.ActiveSheet.cells(StartRowCR, LastColinCR)))
            If InStr(a.value, "-") Then
                L.Add(Split(a.value, "-")(0))
            End If

        Next

        m = L.Distinct().ToList
        StockCountinActiveRegion = m.Count
    End Function

    Public Function NumberofCDLPatternsInCR() As Integer

        Dim L As New List(Of String)
        Dim i As Integer = 0
        Dim m As List(Of String)
        For Each a In (ExcelApp.ActiveSheet.range(ExcelApp.ActiveSheet.cells(StartRowCR, FirstColinCR), ExcelApp.ActiveSheet.cells(StartRowCR, LastColinCR)))
            If InStr(a.value, "-") Then
                ' Only the text between the first and second dash is checked; "AAPL-CDLDOJI" adds
                ' "DOJI" after dropping the three-letter prefix.
                If (Left(Split(a.value, "-")(1), 3)) = "CDL" Then
                    L.Add(Mid(Split(a.value, "-")(1), 4))
                End If
            End If

        Next

        m = L.Distinct().ToList
        NumberofCDLPatternsInCR = m.Count
    End Function

    Public Function ListOfCDLPatternsInCR() As List(Of String)

        Dim L As New List(Of String)
        Dim i As Integer = 0
        Dim m As List(Of String)
        For Each a In (ExcelApp.ActiveSheet.range(ExcelApp.ActiveSheet.cells(StartRowCR, FirstColinCR), ExcelApp.ActiveSheet.cells(StartRowCR, LastColinCR)))
            If InStr(a.value, "-") Then
                ' Keeps whole header texts that contain both a dash and "Candle". The match is
                ' case-sensitive under the default binary comparison.
                If InStr(a.value, "Candle") Then
                    L.Add(a.value)
                End If

            End If

        Next

        m = L.Distinct().ToList
        ListOfCDLPatternsInCR = m

    End Function


    Public Function ListOfSelectedCols() As List(Of String)

        Dim ColList As New List(Of String)


        For Each a In ExcelApp.Selection
            ' Reads the header cell in each selected cell's column, so several selected cells in
            ' one column yield one entry after Distinct.
            ColList.Add(ExcelApp.Cells(StartRowCR, a.Column).value)
        Next

        ListOfSelectedCols = ColList.Distinct.ToList

    End Function

    Public Function DateExist() As String
        Dim DateCol As String = ""
        Dim AllCols As New List(Of String)

        AllCols = ListOfSelectedCols()

        ' An exact "Date" or "Time" header returns "Date" either way. Otherwise the first header
        ' containing "Date" or lowercase "time" is returned as-is, and "" if none matches.
        If AllCols.Contains("Date") Or AllCols.Contains("Time") Then
            DateCol = "Date"
        Else
            For Each item In AllCols
                If InStr(item, "Date") Or InStr(item, "time") Then
                    DateCol = item
                    Exit For
                End If
            Next

        End If


        DateExist = DateCol
    End Function


    Public Function ListOfOverlapsInCR() As List(Of String)

        Dim L As New List(Of String)
        Dim i As Integer = 0
        Dim m As List(Of String)
        For Each a In (ExcelApp.ActiveSheet.range(ExcelApp.ActiveSheet.cells(StartRowCR, FirstColinCR), ExcelApp.ActiveSheet.cells(StartRowCR, LastColinCR)))
            If InStr(a.value, "-") Then
                If (Left(Split(a.value, "-")(1), 3)) = "CDL" Then
                    L.Add(Mid(Split(a.value, "-")(1), 4))
                End If
            End If

        Next

        m = L.Distinct().ToList
        ListOfOverlapsInCR = m
    End Function

    Public Function UniqueStocksInActiveRegion() As List(Of String)

        Dim L As New List(Of String)
        For Each a In (ExcelApp.ActiveSheet.range(ExcelApp.ActiveSheet.cells(StartRowCR, FirstColinCR), ExcelApp.ActiveSheet.cells(StartRowCR, LastColinCR)))
            If InStr(a.value, "-") Then
                L.Add(Split(a.value, "-")(0))
            End If
        Next
        UniqueStocksInActiveRegion = L.Distinct.ToList
    End Function

    ''' <summary>
    ''' Header row of the current region: each selected cell's End(xlUp) row.
    ''' Throws on an empty selection, since L.Max has no value.
    ''' </summary>
    Public Function StartRowCR() As Integer
        Dim L As New List(Of Integer)
        For Each a In ExcelApp.Selection
            L.Add(a.end(Excel.XlDirection.xlUp).row)
        Next

        Dim IsSameRow As Boolean = True
        Dim i As Integer = 0
        ' Each row is compared with the average, which equals every element only when all rows are
        ' the same; 3 and 5 average 4, so the result is 5 from L.Max.
        For i = 0 To L.Count - 1
            If L(i) <> L.Average Then
                IsSameRow = False
            End If

        Next

        If IsSameRow Then
            ' When every column tops out at row 1 and the cell beneath is non-text, the row is
            ' recomputed by going up from one row below the selection.
            If L(0) = 1 Then
                If ExcelApp.WorksheetFunction.IsNonText(ExcelApp.ActiveSheet.cells(L(0), ExcelApp.Selection.column).offset(1, 0)) Then
                    Return ExcelApp.Selection.offset(1, 0).end(Excel.XlDirection.xlUp).row
                End If

            End If


        End If
        Return L.Max
    End Function


    Public Function HighestColInSelection() As Integer

        Dim i = 0
        ' Starts at 0, so an empty selection gives 0.
        For Each c In ExcelApp.Selection
            If c.column > i Then
                i = c.column
            End If
        Next

        HighestColInSelection = i

    End Function

    Public Function HighestRowInSelection() As Integer
        Dim i = 0
        For Each c In ExcelApp.Selection
            If c.row > i Then
                i = c.row
            End If
        Next
        HighestRowInSelection = i
    End Function

    Public Function LastColinCR() As Integer
        Dim i = 0
        For Each c In ExcelApp.Selection
            If c.column > i Then
                i = c.column
            End If
        Next
        LastColinCR = i
    End Function


    ''' <summary>
    ''' L.Min throws on an empty selection, unlike LastColinCR, which returns 0.
    ''' </summary>
    Public Function FirstColinCR() As Integer
        Dim L As New List(Of Integer)
        For Each a In ExcelApp.Selection
            L.Add(a.column)
        Next
        FirstColinCR = L.Min
    End Function

    Public Function FirstStockInCurrentRegion() As String

        ' LINQ Distinct keeps first-seen order, so this is the leftmost stock prefix; it throws
        ' when no header contains a dash.
        FirstStockInCurrentRegion = UniqueStocksInActiveRegion()(0)

    End Function

End Class
