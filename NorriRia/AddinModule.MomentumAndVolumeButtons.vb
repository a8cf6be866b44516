' Each handler here responds to a click on one ribbon button by computing one technical indicator
' over the user's data and handing the result to PlaceTechResults. Every handler follows the same
' path. Most first check that the subscription covers Type3 and stop after an error box if it does
' not. Then SetupEnvForSingle runs, the indicator function is evaluated, and its result is passed
' on with a series count and up to three labels. Any exception raised along that path ends in one
' generic modal message, so the handlers share no state of their own beyond what those called
' methods hold.
Imports Microsoft.Office.Core
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports Microsoft.Office.Interop.Excel

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule
    ''' <summary>
    ''' The pattern set here is repeated by every handler below: license gate, cast of the sender,
    ''' setup, indicator calculation, then placement. Changing the shared behaviour means editing
    ''' each handler, since none of them delegates to a common routine.
    ''' </summary>
    Private Sub AdxRibbonButton157_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton157.OnClick
        ' In a single-line If, both colon-separated statements belong to the Then branch. The
        ' error box and the Return therefore run only when the license is invalid, and the box is
        ' shown before leaving. Nothing else in the handler runs in that case.
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return
        ' The cast sits outside the Try, so a sender that is not an ADXRibbonButton throws here
        ' rather than producing the generic message below. The cast exists only to read the
        ' button's Caption.
        Dim btn157 = DirectCast(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            ' The indicator function is evaluated as an argument of the next line, so it runs only
            ' after SetupEnvForSingle has returned. The calculation therefore sees whatever state
            ' that setup call leaves behind.
            SetupEnvForSingle()
            ' The second argument is 1 and is followed by one real label and two empty strings.
            ' Throughout this file, that number equals the count of non-empty labels passed after
            ' it. The label is the button's visible caption, so editing the caption changes the
            ' text given to PlaceTechResults.
            PlaceTechResults(MedianPrice(), 1, btn157.Caption, "", "")
        Catch ex As Exception
            ' This one catch covers setup, calculation and placement alike. The exception itself
            ' is discarded and the user sees only this system-modal box. The handler does nothing
            ' to undo anything PlaceTechResults may already have written before a failure.
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try

    End Sub

    ''' <summary>
    ''' This handler matches the median-price handler above; only the indicator function differs.
    ''' The caption again supplies the single label.
    ''' </summary>
    Private Sub AdxRibbonButton158_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton158.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return
        Dim btn158 = DirectCast(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            PlaceTechResults(TypicalPrice(), 1, btn158.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try

    End Sub

    ''' <summary>
    ''' Here the weighted-price calculation feeds the same single-series placement.
    ''' </summary>
    Private Sub AdxRibbonButton159_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton159.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return
        Dim btn159 = DirectCast(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            PlaceTechResults(WeightedPrice(), 1, btn159.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try

    End Sub

    ''' <summary>
    ''' This is the same flow as the price handlers. These Chaikin handlers, like the On-Balance
    ''' Volume one, are gated by the same Type3 license check.
    ''' </summary>
    Private Sub AdxRibbonButton83_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton83.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return
        Dim btn83 = DirectCast(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            PlaceTechResults(ChaikinADLine(), 1, btn83.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try

    End Sub

    ''' <summary>
    ''' Here the oscillator result is placed as one series labelled by the button caption.
    ''' </summary>
    Private Sub AdxRibbonButton84_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton84.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return
        Dim btn84 = DirectCast(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            PlaceTechResults(ChaikinADOscillator(), 1, btn84.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try

    End Sub

    ''' <summary>
    ''' This is the single-series pattern again; its label comes from the caption read through
    ''' btn85.
    ''' </summary>
    Private Sub AdxRibbonButton85_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton85.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return
        Dim btn85 = DirectCast(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            PlaceTechResults(OnBalanceVolume(), 1, btn85.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try

    End Sub

    ''' <summary>
    ''' Handlers are bound to their buttons by the Handles clause, not by their position in the file
    ''' or the number in their name. Reordering the handlers here has no effect on which button runs
    ''' which code.
    ''' </summary>
    Private Sub AdxRibbonButton48_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton48.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return
        Dim btn48 = DirectCast(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            PlaceTechResults(AverageDirectionalMovement(), 1, btn48.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

    ''' <summary>
    ''' This is the same as the previous handler except for the indicator function called.
    ''' </summary>
    Private Sub AdxRibbonButton49_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton49.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return
        Dim btn49 = DirectCast(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            PlaceTechResults(AverageDirectionalMovementRating(), 1, btn49.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try

    End Sub

    ''' <summary>
    ''' This is the absolute price oscillator variant of the single-series pattern.
    ''' </summary>
    Private Sub AdxRibbonButton50_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton50.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return
        Dim btn50 = DirectCast(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            PlaceTechResults(AbsolutePriceOcillator(), 1, btn50.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try

    End Sub

    ''' <summary>
    ''' No cast is made here because the caption is not used. Two fixed strings name the two series
    ''' instead.
    ''' </summary>
    Private Sub AdxRibbonButton51_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton51.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return
        Try
            SetupEnvForSingle()
            ' The count 2 matches the two non-empty labels, and the third label is left empty.
            ' Here the labels come from fixed text rather than the button, so renaming the ribbon
            ' button does not change them.
            PlaceTechResults(Aaroon(), 2, "Aroon Down", "Aroon Up", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the two-series handler above it, this handler takes its single label from the caption
    ''' again.
    ''' </summary>
    Private Sub AdxRibbonButton52_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton52.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return
        Dim btn52 = DirectCast(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            PlaceTechResults(AaroonOcillator(), 1, btn52.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try

    End Sub

    ''' <summary>
    ''' This is the balance-of-power handler; its flow is identical to the other single-series
    ''' handlers.
    ''' </summary>
    Private Sub AdxRibbonButton53_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton53.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return
        Dim btn53 = DirectCast(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            PlaceTechResults(BalanceOfPower(), 1, btn53.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

    ''' <summary>
    ''' This is the only handler in the file that passes arguments to its indicator function.
    ''' </summary>
    Private Sub AdxRibbonButton54_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton54.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return
        Dim btn54 = DirectCast(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            ' The arguments Nothing, 14 and False are fixed in code, so this button always calls
            ' the function with exactly these values. Any other choice would require a code change
            ' here.
            PlaceTechResults(CommodityChannelIndex(Nothing, 14, False), 1, btn54.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try

    End Sub

    ''' <summary>
    ''' The momentum indicator result is placed under the caption label.
    ''' </summary>
    Private Sub AdxRibbonButton55_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton55.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return
        Dim btn55 = DirectCast(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            PlaceTechResults(ChandeMomentumIndicator(), 1, btn55.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try

    End Sub

    ''' <summary>
    ''' Unlike every other handler in this file, no license gate runs before the cast. The
    ''' calculation and placement proceed whatever the subscription state.
    ''' </summary>
    Private Sub AdxRibbonButton56_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton56.OnClick
        Dim btn56 = DirectCast(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            ' Apart from the missing gate, the flow matches the other single-series handlers.
            PlaceTechResults(DirectionalMovementIndex(), 1, btn56.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try

    End Sub

    ''' <summary>
    ''' This is a three-series case: the count is 3 and all three label slots are filled.
    ''' </summary>
    Private Sub AdxRibbonButton57_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton57.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return
        Try
            SetupEnvForSingle()
            ' The labels are fixed strings rather than the caption, because one caption cannot
            ' name three series.
            PlaceTechResults(MACD(), 3, "MACD", "MACDSignal", "MACDHist")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

    ''' <summary>
    ''' This handler passes the same three label strings as the MACD handler above. The only
    ''' difference is the function that produces the results.
    ''' </summary>
    Private Sub AdxRibbonButton58_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton58.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return
        Try
            SetupEnvForSingle()
            ' Because the labels match the plain MACD handler, output from the two buttons is
            ' labelled identically.
            PlaceTechResults(MACDext(), 3, "MACD", "MACDSignal", "MACDHist")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

    ''' <summary>
    ''' This is the third MACD-style handler, with the same fixed labels and the same count of 3.
    ''' </summary>
    Private Sub AdxRibbonButton59_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton59.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return
        Try
            SetupEnvForSingle()
            PlaceTechResults(MACDfix(), 3, "MACD", "MACDSignal", "MACDHist")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

    ''' <summary>
    ''' The MFI result is placed as a single series under the caption.
    ''' </summary>
    Private Sub AdxRibbonButton60_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton60.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return
        Dim btn60 = DirectCast(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            PlaceTechResults(MFI(), 1, btn60.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try

    End Sub

    ''' <summary>
    ''' This handler appears before the one for button 61 even though its number is higher. That
    ''' ordering is harmless because the Handles clause alone does the binding.
    ''' </summary>
    Private Sub AdxRibbonButton62_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton62.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return
        Dim btn62 = DirectCast(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            PlaceTechResults(MINUS_DM(), 1, btn62.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try

    End Sub

    ''' <summary>
    ''' This is the minus-DI counterpart of the minus-DM handler above; both are single-series.
    ''' </summary>
    Private Sub AdxRibbonButton61_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton61.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return
        Dim btn61 = DirectCast(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            PlaceTechResults(MINUS_DI(), 1, btn61.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

    ''' <summary>
    ''' The momentum result goes to PlaceTechResults with the caption as its only label.
    ''' </summary>
    Private Sub AdxRibbonButton63_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton63.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return
        Dim btn63 = DirectCast(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            PlaceTechResults(Momemtum(), 1, btn63.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try

    End Sub

    ''' <summary>
    ''' The plus-DI and plus-DM handlers mirror the minus pair above. Each takes its label from its
    ''' own button caption.
    ''' </summary>
    Private Sub AdxRibbonButton64_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton64.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return
        Dim btn64 = DirectCast(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            PlaceTechResults(PLUS_DI(), 1, btn64.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try

    End Sub

    ''' <summary>
    ''' This is the same single-series flow as the plus-DI handler above.
    ''' </summary>
    Private Sub AdxRibbonButton65_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton65.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return
        Dim btn65 = DirectCast(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            PlaceTechResults(PLUS_DM(), 1, btn65.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try

    End Sub

    ''' <summary>
    ''' The PPO result is placed under the caption label.
    ''' </summary>
    Private Sub AdxRibbonButton66_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton66.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return
        Dim btn66 = DirectCast(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            PlaceTechResults(PPO(), 1, btn66.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try

    End Sub

    ''' <summary>
    ''' Each rate-of-change variant has its own handler and button. Because the caption is the
    ''' label, the variants are told apart only by their button captions.
    ''' </summary>
    Private Sub AdxRibbonButton67_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton67.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return
        Dim btn67 = DirectCast(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            PlaceTechResults(RateOfChange(), 1, btn67.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try

    End Sub

    ''' <summary>
    ''' This is the second rate-of-change variant; apart from the function called, it is identical
    ''' to the one above.
    ''' </summary>
    Private Sub AdxRibbonButton68_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton68.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return
        Dim btn68 = DirectCast(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            PlaceTechResults(RateOfChangep(), 1, btn68.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

    ''' <summary>
    ''' This is the third rate-of-change variant, using the same single-series call.
    ''' </summary>
    Private Sub AdxRibbonButton69_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton69.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return
        Dim btn69 = DirectCast(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            PlaceTechResults(RateOfChanger(), 1, btn69.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

    ''' <summary>
    ''' This is the fourth rate-of-change variant; it follows the same flow and labels its result
    ''' with btn70's caption.
    ''' </summary>
    Private Sub AdxRibbonButton70_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton70.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return
        Dim btn70 = DirectCast(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            PlaceTechResults(RateOfChanger100(), 1, btn70.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try

    End Sub

    ''' <summary>
    ''' The RSI result is placed as one series labelled by the caption.
    ''' </summary>
    Private Sub AdxRibbonButton71_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton71.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return
        Dim btn71 = DirectCast(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()
            PlaceTechResults(RSI(), 1, btn71.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

    ''' <summary>
    ''' This is a two-series case, so no cast is made and the caption is unused.
    ''' </summary>
    Private Sub AdxRibbonButton72_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton72.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return
        Try
            SetupEnvForSingle()
            ' The labels SlowK and SlowD are fixed here, and the count 2 matches them.
            PlaceTechResults(stoch(), 2, "SlowK", "SlowD", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try

    End Sub

    ''' <summary>
    ''' This is the fast counterpart of the handler above, with the same structure.
    ''' </summary>
    Private Sub AdxRibbonButton73_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton73.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return
        Try
            SetupEnvForSingle()
            ' FastK and FastD replace the slow labels, so the two stochastic buttons produce
            ' differently named series.
            PlaceTechResults(stochfast(), 2, "FastK", "FastD", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try

    End Sub

End Class
