' Ribbon handlers for overlap and statistic indicators, plus small helpers that read the current
' Excel selection. Each indicator click checks the subscription tier, calls SetupEnvForSingle,
' computes results with a per-indicator function, and hands them to PlaceTechResults with a series
' count and column captions. Any exception in that chain becomes a generic message box.
' TechAnalysislocal is a separate path: it asks for an input range and an output cell through
' Excel input boxes, runs a 10-period simple moving average over the first column, and writes the
' values down a column. The candlestick button stores a chart type in shared state and opens a
' chart form.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports System.Math
Imports System.Linq
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports NorriRia.Symbol_Helper
Imports System.Data.SqlClient
Imports NorriRia.Utilities
Imports NorriRia.DAL.Entities
Imports NorriRia.CandleStick
Imports TicTacTec.TA.Library
Imports TicTacTec.TA.Library.Core
Imports TeaseCharts

Partial Public Class AddinModule

    Inherits AddinExpress.MSO.ADXAddinModule

#Region ""


    ''' <summary>
    ''' Joins the values of the selected non-blank cells with "+" between them. For cells holding X,
    ''' a blank and Y, the loop builds "X+Y+" and the trim step below returns "X+Y".
    ''' </summary>
    Public Function strSymbol() As String
        Dim strValueCell = ""
        Dim symbolCell As Object
        Try
            ' Selection is read late-bound, so each item's Value is compared and concatenated
            ' without type checks.
            For Each symbolCell In ExcelApp.Selection
                If symbolCell.value <> "" Then strValueCell = strValueCell & symbolCell.Value & "+"
            Next
            ' Mid keeps all but the last character, which drops the trailing "+". If no selected
            ' cell has a value, the length argument is -1 and Mid raises. The catch then shows the
            ' error and the empty string is returned.
            strValueCell = Mid(strValueCell, 1, Len(strValueCell) - 1)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.SystemModal, "NorriRia")
        End Try
        strSymbol = strValueCell
    End Function
    ''' <summary>
    ''' Number of cells in the current selection, read late-bound from Excel.
    ''' </summary>
    Public Function NumberOfSelectCells() As Integer
        NumberOfSelectCells = ExcelApp.Selection.count
    End Function
    ''' <summary>
    ''' True only when exactly one cell is selected and that cell is blank.
    ''' </summary>
    Public Function OneCellAndbLANK() As Boolean
        OneCellAndbLANK = False
        ' The count is checked first because the Value of a multi-cell selection is a 2-D array,
        ' which cannot be compared with an empty string.
        If NumberOfSelectCells() = 1 Then
            If ExcelApp.Selection.value = "" Then OneCellAndbLANK = True
        End If
        Return OneCellAndbLANK
    End Function
#End Region
#Region "Functions"

    ''' <summary>
    ''' Three-series case: the count of 3 goes with three fixed captions, so the result carries
    ''' Upper, Middle and Lower Band headers instead of the button caption.
    ''' </summary>
    Private Sub BBANDS_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles BBANDS.OnClick
        ' Overlap indicators need the Type2 subscription. On failure the error box is shown and
        ' the workbook is not touched.
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If
        ' SetupEnvForSingle runs before the Try here. An exception it raises therefore does not
        ' produce the message below, unlike in the other handlers.
        SetupEnvForSingle()
        Try

            PlaceTechResults(BBANDS1(), 3, "Upper Band", "Middle Band", "Lower Band")
        Catch ex As Exception
            MsgBox("Possibly incorrect inputs, try again. ", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

    ''' <summary>
    ''' Single-series pattern shared by most handlers below. The clicked button's caption becomes
    ''' the only header, and the two unused caption slots are empty strings.
    ''' </summary>
    Private Sub EMA_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles EMA.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If
        ' The cast takes the caption from whichever ADXRibbonButton raised the event, so the
        ' header always matches the ribbon label.
        Dim sbt As AddinExpress.MSO.ADXRibbonButton = CType(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()

            PlaceTechResults(EMA1(), 1, sbt.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again. ", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

    ''' <summary>
    ''' Standalone moving-average routine driven by user picks rather than the selection. The result
    ''' lands in the sheet, not in a return value.
    ''' </summary>
    Public Sub TechAnalysislocal(ByVal FunctionName As String)

        Dim closing As String
        Try
            Dim configCloseCode As String = ""
            ' Single quotes in FunctionName are doubled so the name stays inside the SQL string
            ' literal. The CloseCode looked up this way is stored in closing.
            configCloseCode = "select fc.CloseCode from norriria.dbo.function_codes as fc where fc.RowKey='" & Replace(FunctionName, "'", "''") & "'"
            closing = CurrentInstance.RunDBReturnValue(configCloseCode, "")

            Dim Close() As Double
            Dim beginIdxC() As Integer
            Dim outRealC() As Double
            Dim nbElementC() As Integer
            Dim outBeginIdxC As Integer
            Dim outNBElementC As Integer

            ' Type:=8 makes the input box return a Range. The Value of a multi-cell range is a
            ' 1-based 2-D array of rows by columns. A single cell gives a scalar, which the array
            ' calls below cannot handle, so the exception path is taken.
            Dim closeValue As Object = ExcelApp.InputBox("Select your desired cells.", "NorriRia", Type:=8).Value 'gets the ranges to extract moving average from
            Dim doubleclose(,) As Double
            ' The copy is 0-based with the same shape; for a 20-row, 2-column pick, upper bounds
            ' (20, 2) become (19, 1). Array.Copy walks both arrays in row-major order, so each
            ' element keeps its row and column. Each cell value must convert to Double or the copy
            ' throws.
            ReDim doubleclose(closeValue.GetUpperBound(0) - 1, closeValue.GetUpperBound(1) - 1)
            Array.Copy(closeValue, doubleclose, closeValue.Length)

            Dim Volume() As Double
            Dim lookBackPeriodC As Integer

            ' Only column 0 of the picked range becomes the series; any other selected columns are
            ' ignored.
            ReDim Volume(doubleclose.GetUpperBound(0))
            Dim i As Integer
            For i = 0 To doubleclose.GetUpperBound(0)
                Volume(i) = doubleclose(i, 0)
            Next
            ' The output buffer is sized to the full input length because MovingAverage may fill
            ' up to that many values before the trim below.
            Dim lastElem As Integer = Volume.Length
            ReDim Close(lastElem - 1)
            ReDim beginIdxC(lastElem - 1)
            ReDim outRealC(lastElem - 1)
            ReDim nbElementC(lastElem - 1)

            ' This gives the lookback for a 10-period simple average. Adding 1 in the call below
            ' turns it back into the period, so the lookback itself is never passed as the period.
            lookBackPeriodC = MovingAverageLookback(10, MAType.Sma)

            Dim retCodeC As RetCode

            ' With 20 input rows and period 10, outBeginIdxC is 9 and outNBElementC is 11.
            ' outRealC(0) lines up with input row 9, and the array is cut to those 11 values.
            retCodeC = MovingAverage(0, Volume.Length - 1, Volume, lookBackPeriodC + 1, MAType.Sma, outBeginIdxC, outNBElementC, outRealC)
            ReDim Preserve outRealC(outNBElementC - 1)

            Dim results As Microsoft.Office.Interop.Excel.Range
            ' The chosen cell stands for input row 0. Each output value is offset by outBeginIdxC,
            ' so it sits level with the last input row of its window.
            results = ExcelApp.InputBox("Select your cell for results.", "NorriRia", Type:=8)
            ' Alerts and screen updating are turned off only for the write. Finally turns them
            ' back on whether or not the write succeeds.
            ExcelApp.DisplayAlerts = False
            ExcelApp.ScreenUpdating = False

            ' Transpose turns the 1-D result array into a column so it can be assigned to a
            ' vertical range starting outBeginIdxC rows below the chosen cell.
            ExcelApp.ActiveWorkbook.ActiveSheet.Range(results.Offset(outBeginIdxC, 0), results.Offset(outBeginIdxC + UBound(outRealC), 0)) = ExcelApp.WorksheetFunction.Transpose(outRealC)
        Catch ex As Exception
            ' Errors here are swallowed without a message. The user sees nothing written, and
            ' Finally then restores both Excel flags.
            ExcelApp.DisplayAlerts = True
        Finally
            ExcelApp.DisplayAlerts = True
            ExcelApp.ScreenUpdating = True

        End Try
    End Sub
    Public Sub resetArrayValues()

    End Sub
    Public Function AWSFileID(filePath As String, fileName As String, AzureContainer As String) As String
        Return String.Empty
    End Function
    ''' <summary>
    ''' Candlestick chart entry point; it needs only the Type1 tier, unlike the indicator buttons.
    ''' </summary>
    Private Sub AdxRibbonButton18_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles Candlestick.OnClick
        Try
            If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type1) Then
                Licensing.ShowErrorMessageBox()
                Return
            End If
            ' The chart type goes into shared PublicVars before the form is created, so the value
            ' is already set by the time the form is constructed and shown.
            PublicVars.chart_Type_Val = "candle"
            Dim frm_line_chart_obj As New frm_line_chart
            frm_line_chart_obj.Show()
        Catch ex As Exception
            MsgBox("Unknown error.")

        End Try
    End Sub

    Private Sub DEMA_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles DEMA.OnClick
        ' As in every handler here, the license check sits before the Try, so a failed check exits
        ' without calling SetupEnvForSingle.
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If
        Dim sbt As AddinExpress.MSO.ADXRibbonButton = CType(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            ' DEMA1 is computed inside the Try, so a calculation failure and a placement failure
            ' both produce the same message.
            PlaceTechResults(DEMA1(), 1, sbt.Caption, "", "")

        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

    Private Sub HT_TRENDLINE_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles HT_TRENDLINE.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If
        Dim sbt As AddinExpress.MSO.ADXRibbonButton = CType(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            ' Same single-series pattern as EMA_OnClick, with HTTrendLine supplying the data.
            PlaceTechResults(HTTrendLine(), 1, sbt.Caption, "", "")

        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

    Private Sub KAMA_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles KAMA.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If
        Dim sbt As AddinExpress.MSO.ADXRibbonButton = CType(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            PlaceTechResults(KAMA1(), 1, sbt.Caption, "", "")

        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

    Private Sub MA_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles MA.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If
        Dim sbt As AddinExpress.MSO.ADXRibbonButton = CType(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            ' MA1 feeds the same single-column placement. The button caption still supplies the
            ' header even though the series type comes from MA1.
            PlaceTechResults(MA1(), 1, sbt.Caption, "", "")

        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

    ''' <summary>
    ''' Two-series case: the count of 2 goes with the fixed captions MAMA and FAMA, and the third
    ''' caption is unused. No button cast is needed because the caption is not read.
    ''' </summary>
    Private Sub MAMA_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles MAMA.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If
        Try
            SetupEnvForSingle()
            PlaceTechResults(MAMA1(), 2, "MAMA", "FAMA", "")

        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

    Private Sub MIDPOINT_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles MIDPOINT.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If
        Dim sbt As AddinExpress.MSO.ADXRibbonButton = CType(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            PlaceTechResults(Midpoint1(), 1, sbt.Caption, "", "")

        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

    Private Sub MIDPRICE_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles MIDPRICE.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If
        Dim sbt As AddinExpress.MSO.ADXRibbonButton = CType(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            PlaceTechResults(MidpointP1(), 1, sbt.Caption, "", "")

        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

    ''' <summary>
    ''' SAR and SAREXT below differ only in the result function and the button caption they pass.
    ''' </summary>
    Private Sub SAR_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles SAR.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If
        Dim sbt As AddinExpress.MSO.ADXRibbonButton = CType(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            PlaceTechResults(SAR1(), 1, sbt.Caption, "", "")

        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

    Private Sub SAREXT_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles SAREXT.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If
        Dim sbt As AddinExpress.MSO.ADXRibbonButton = CType(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            PlaceTechResults(SAREXT1(), 1, sbt.Caption, "", "")

        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

    Private Sub SMA_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles SMA.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If
        Dim sbt As AddinExpress.MSO.ADXRibbonButton = CType(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            ' SMA1 goes through PlaceTechResults, while TechAnalysislocal writes its own moving
            ' average directly to a user-picked cell.
            PlaceTechResults(SMA1(), 1, sbt.Caption, "", "")

        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

    Private Sub T3_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles T3.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If
        Dim sbt As AddinExpress.MSO.ADXRibbonButton = CType(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            ' Header text comes from this button's caption, the same as in the other single-series
            ' handlers.
            PlaceTechResults(T31(), 1, sbt.Caption, "", "")

        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

    Private Sub TEMA_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles TEMA.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If
        Dim sbt As AddinExpress.MSO.ADXRibbonButton = CType(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            PlaceTechResults(TEMA1(), 1, sbt.Caption, "", "")

        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

    Private Sub TRIMA_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles TRIMA.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If
        Dim sbt As AddinExpress.MSO.ADXRibbonButton = CType(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            PlaceTechResults(TRIMA1(), 1, sbt.Caption, "", "")

        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

    Private Sub WMA_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles WMA.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If
        Dim sbt As AddinExpress.MSO.ADXRibbonButton = CType(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            PlaceTechResults(WMA1(), 1, sbt.Caption, "", "")

        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

    ''' <summary>
    ''' From here on the statistic indicators require the Type3 tier instead of Type2. Otherwise
    ''' they follow the single-series pattern unchanged.
    ''' </summary>
    Private Sub AdxRibbonButton147_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton147.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If
        Dim sbt As AddinExpress.MSO.ADXRibbonButton = CType(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            ' Beta supplies the single series; the caption of AdxRibbonButton147 becomes its
            ' header.
            PlaceTechResults(Beta(), 1, sbt.Caption, "", "")

        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

    Private Sub AdxRibbonButton148_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton148.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If
        Dim sbt As AddinExpress.MSO.ADXRibbonButton = CType(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            PlaceTechResults(Corel(), 1, sbt.Caption, "", "")

        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

    Private Sub AdxRibbonButton149_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton149.OnClick
        ' Here the sender is cast before the license check, unlike its neighbours. A denied click
        ' still performs the cast but then exits before any setup.
        Dim sbt As AddinExpress.MSO.ADXRibbonButton = CType(sender, AddinExpress.MSO.ADXRibbonButton)
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        Try
            SetupEnvForSingle()
            PlaceTechResults(LinerRegression(), 1, sbt.Caption, "", "")

        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

    Private Sub AdxRibbonButton150_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton150.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If
        Dim sbt As AddinExpress.MSO.ADXRibbonButton = CType(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            ' The three regression variants below differ only in which result function feeds
            ' PlaceTechResults.
            PlaceTechResults(LinerRegressionAngle(), 1, sbt.Caption, "", "")

        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

    Private Sub AdxRibbonButton151_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton151.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If
        Dim sbt As AddinExpress.MSO.ADXRibbonButton = CType(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            PlaceTechResults(LinerRegressionIntercept(), 1, sbt.Caption, "", "")

        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

    Private Sub AdxRibbonButton152_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton152.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If
        Dim sbt As AddinExpress.MSO.ADXRibbonButton = CType(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            PlaceTechResults(LinerRegressionSlope(), 1, sbt.Caption, "", "")

        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

    Private Sub AdxRibbonButton154_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton154.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If
        Dim sbt As AddinExpress.MSO.ADXRibbonButton = CType(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            ' TimeSeriesForecast goes through the same setup and placement as the regression
            ' buttons.
            PlaceTechResults(TimeSeriesForecast(), 1, sbt.Caption, "", "")

        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

    ''' <summary>
    ''' The final handler also follows the Type3 single-series pattern. Any exception from setup,
    ''' calculation or placement ends in the same generic message.
    ''' </summary>
    Private Sub AdxRibbonButton156_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton156.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If
        Dim sbt As AddinExpress.MSO.ADXRibbonButton = CType(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            PlaceTechResults(AvgPrice(), 1, sbt.Caption, "", "")

        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

#End Region

End Class
