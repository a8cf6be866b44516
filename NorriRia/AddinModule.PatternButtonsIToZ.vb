' Ribbon click handlers that each run one pattern function, such as IdenticalThreeCrows or ATR,
' and hand its result to PlaceTechResults together with the caption of the button that was
' clicked. Every handler follows the same order: a license check that can end the click early, a
' cast of the sender so its caption can be read, and then SetupEnvForSingle, the pattern function
' and PlaceTechResults inside one Try block. The pattern function is evaluated as an argument of
' PlaceTechResults, so it runs after SetupEnvForSingle and before any placement. The candle
' handlers require the Type3 license and the ATR handler requires Type2. An exception from the
' three calls inside the Try is caught and reported with the same fixed message box.
Imports System.Security
Imports AddinExpress.MSO
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Text.Encoding

Imports NorriRia.economic
Imports AddinExpress.XL
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports Microsoft.Win32

Partial Public Class AddinModule
    Inherits ADXAddinModule

#Region "Candles 6-10"

    ''' <summary>
    ''' The Handles clause binds this method to its button, so the position of a handler in the file
    ''' has no effect on which button triggers it.
    ''' </summary>
    Private Sub AdxRibbonButton117_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton117.OnClick
        ' IsLicenseNotValid is negative in sense: True means the click is refused. In that case
        ' the error box is shown and Return exits before SetupEnvForSingle, so an unlicensed click
        ' never reaches the pattern code.
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        ' The cast is outside the Try, so if sender were not an ADXRibbonButton the
        ' InvalidCastException would pass the Catch below. DirectCast only checks the type and
        ' converts nothing.
        Dim mybtn As ADXRibbonButton = DirectCast(sender, ADXRibbonButton)

        Try
            ' SetupEnvForSingle is called first so that whatever it prepares is in place before
            ' the pattern function runs. If it throws, neither the pattern function nor
            ' PlaceTechResults is reached.
            SetupEnvForSingle()
            ' Trace: IdenticalThreeCrows() is evaluated first as an argument, and its return value
            ' is then passed with 1, the caption and two empty strings. If IdenticalThreeCrows
            ' throws, PlaceTechResults is never entered and control jumps to the Catch.
            PlaceTechResults(IdenticalThreeCrows(), 1, mybtn.Caption, "", "")
        Catch ex As Exception
            ' The exception detail in ex is not displayed, so the user sees only this fixed text.
            ' vbSystemModal keeps the box above all windows until it is dismissed, and the handler
            ' does not return until then.
            MsgBox("Possibly wrong inputs, try again.", vbSystemModal, "NorriRia")
        End Try
    End Sub
    Private Sub AdxRibbonButton118_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton118.OnClick
        ' The license tier is repeated in each handler rather than shared, so changing the tier
        ' needed for a pattern means editing that handler's own check.
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        Dim mybtn As ADXRibbonButton = DirectCast(sender, ADXRibbonButton)

        Try
            SetupEnvForSingle()
            ' The caption is read when the click happens, so renaming the button in the ribbon
            ' designer also changes the label passed to PlaceTechResults.
            PlaceTechResults(InNeckPattern(), 1, mybtn.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", vbSystemModal, "NorriRia")
        End Try
    End Sub
    Private Sub AdxRibbonButton119_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton119.OnClick
        ' When the license is valid the If body is skipped entirely and execution continues with
        ' the cast.
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        Dim mybtn As ADXRibbonButton = DirectCast(sender, ADXRibbonButton)

        Try
            SetupEnvForSingle()
            ' Only the function call differs between these handlers. The constant 1 and the two
            ' empty strings are identical, so any change to PlaceTechResults' parameters must be
            ' applied to every call in this class.
            PlaceTechResults(InvertedHammer(), 1, mybtn.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", vbSystemModal, "NorriRia")
        End Try
    End Sub
    ''' <summary>
    ''' The handler for button 121 appears before the one for button 120. Each is bound by its own
    ''' Handles clause, so this order has no effect on behavior.
    ''' </summary>
    Private Sub AdxRibbonButton121_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton121.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        Dim mybtn As ADXRibbonButton = DirectCast(sender, ADXRibbonButton)

        Try
            SetupEnvForSingle()
            ' KickingByLength belongs to button 121 and Kicking belongs to button 120. Swapping
            ' the two Handles clauses would still compile but would show each button the other
            ' pattern's result.
            PlaceTechResults(KickingByLength(), 1, mybtn.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", vbSystemModal, "NorriRia")
        End Try
    End Sub
    Private Sub AdxRibbonButton120_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton120.OnClick
        ' The extra blank line after this check has no effect, and the steps that follow are the
        ' same as in the other handlers.
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If


        Dim mybtn As ADXRibbonButton = DirectCast(sender, ADXRibbonButton)

        Try
            SetupEnvForSingle()
            ' Kicking() runs only after SetupEnvForSingle has returned normally, because the two
            ' calls sit in sequence inside the same Try.
            PlaceTechResults(Kicking(), 1, mybtn.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", vbSystemModal, "NorriRia")
        End Try
    End Sub
    Private Sub AdxRibbonButton122_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton122.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        Dim mybtn As ADXRibbonButton = DirectCast(sender, ADXRibbonButton)

        Try
            SetupEnvForSingle()
            ' The value returned by LadderBottom is passed on unchanged. Any handling of an empty
            ' result would have to happen inside PlaceTechResults, since this handler does not
            ' inspect the value.
            PlaceTechResults(LadderBottom(), 1, mybtn.Caption, "", "")
        Catch ex As Exception
            ' The Catch takes any Exception, so this same wording also covers errors raised inside
            ' SetupEnvForSingle or PlaceTechResults, not only bad input.
            MsgBox("Possibly wrong inputs, try again.", vbSystemModal, "NorriRia")
        End Try
    End Sub
    Private Sub AdxRibbonButton123_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton123.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        ' mybtn is local to this click, and only its Caption is read from it.
        Dim mybtn As ADXRibbonButton = DirectCast(sender, ADXRibbonButton)

        Try
            SetupEnvForSingle()
            ' If LongLeggedDoji returns normally but PlaceTechResults throws, the computed result
            ' is discarded and only the message box appears.
            PlaceTechResults(LongLeggedDoji(), 1, mybtn.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", vbSystemModal, "NorriRia")
        End Try
    End Sub
    Private Sub AdxRibbonButton124_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton124.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        Dim mybtn As ADXRibbonButton = DirectCast(sender, ADXRibbonButton)

        Try
            SetupEnvForSingle()
            ' The caption argument is the only thing that links the placed result to this
            ' particular button.
            PlaceTechResults(LongLineCandle(), 1, mybtn.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", vbSystemModal, "NorriRia")
        End Try
    End Sub
    Private Sub AdxRibbonButton125_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton125.OnClick
        ' The Type3 check runs on every click, so a license that changes while Excel is open takes
        ' effect on the next press without reloading the add-in.
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        Dim mybtn As ADXRibbonButton = DirectCast(sender, ADXRibbonButton)

        Try
            SetupEnvForSingle()
            ' The Catch shows a message and nothing more, so any change SetupEnvForSingle made
            ' stays in place when Marubozu or PlaceTechResults fails.
            PlaceTechResults(Marubozu(), 1, mybtn.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", vbSystemModal, "NorriRia")
        End Try
    End Sub
    Private Sub AdxRibbonButton126_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton126.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        Dim mybtn As ADXRibbonButton = DirectCast(sender, ADXRibbonButton)

        Try
            SetupEnvForSingle()
            ' MatchingLow follows the same evaluation order: setup, then the pattern function,
            ' then placement.
            PlaceTechResults(MatchingLow(), 1, mybtn.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", vbSystemModal, "NorriRia")
        End Try
    End Sub
    Private Sub AdxRibbonButton127_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton127.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        Dim mybtn As ADXRibbonButton = DirectCast(sender, ADXRibbonButton)

        Try
            SetupEnvForSingle()
            ' MatHold's result goes through the same placement call with the same fixed extra
            ' arguments as its neighbours.
            PlaceTechResults(MatHold(), 1, mybtn.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", vbSystemModal, "NorriRia")
        End Try
    End Sub
    Private Sub AdxRibbonButton128_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton128.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        Dim mybtn As ADXRibbonButton = DirectCast(sender, ADXRibbonButton)

        Try
            SetupEnvForSingle()
            ' MorningDojiStar and MorningStar are wired to separate buttons (128 and 129), each
            ' with its own handler and its own Handles clause.
            PlaceTechResults(MorningDojiStar(), 1, mybtn.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", vbSystemModal, "NorriRia")
        End Try
    End Sub
    Private Sub AdxRibbonButton129_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton129.OnClick
        ' The blank lines after this check leave the flow unchanged.
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If


        Dim mybtn As ADXRibbonButton = DirectCast(sender, ADXRibbonButton)

        Try
            SetupEnvForSingle()
            ' Because the Try wraps the whole sequence, a failure in MorningStar stops the click
            ' without rethrowing, and the ribbon remains usable for the next press.
            PlaceTechResults(MorningStar(), 1, mybtn.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", vbSystemModal, "NorriRia")
        End Try
    End Sub
    Private Sub AdxRibbonButton130_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton130.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        Dim mybtn As ADXRibbonButton = DirectCast(sender, ADXRibbonButton)

        Try
            SetupEnvForSingle()
            ' Each click repeats SetupEnvForSingle before the pattern call, so nothing computed on
            ' a previous click is reused here.
            PlaceTechResults(OnNeckPattern(), 1, mybtn.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", vbSystemModal, "NorriRia")
        End Try
    End Sub
    Private Sub AdxRibbonButton131_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton131.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        Dim mybtn As ADXRibbonButton = DirectCast(sender, ADXRibbonButton)

        Try
            SetupEnvForSingle()
            ' Piercing() is called with no arguments, so all of its input comes from state it
            ' reads itself, not from this handler.
            PlaceTechResults(Piercing(), 1, mybtn.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", vbSystemModal, "NorriRia")
        End Try
    End Sub
    Private Sub AdxRibbonButton132_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton132.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        Dim mybtn As ADXRibbonButton = DirectCast(sender, ADXRibbonButton)

        Try
            SetupEnvForSingle()
            ' Rickshaw's result is labelled with the caption in the same way as every other button
            ' in this region.
            PlaceTechResults(Rickshaw(), 1, mybtn.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", vbSystemModal, "NorriRia")
        End Try
    End Sub
    Private Sub AdxRibbonButton133_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton133.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        Dim mybtn As ADXRibbonButton = DirectCast(sender, ADXRibbonButton)

        Try
            SetupEnvForSingle()
            ' risefall3 is used under its name as it stands; VB resolves identifiers without
            ' regard to case.
            PlaceTechResults(risefall3(), 1, mybtn.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", vbSystemModal, "NorriRia")
        End Try
    End Sub
    Private Sub AdxRibbonButton134_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton134.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        Dim mybtn As ADXRibbonButton = DirectCast(sender, ADXRibbonButton)

        Try
            SetupEnvForSingle()
            ' The constant 1 is passed to PlaceTechResults for SeparatingLines exactly as it is
            ' for every other pattern here.
            PlaceTechResults(SeparatingLines(), 1, mybtn.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", vbSystemModal, "NorriRia")
        End Try
    End Sub
    Private Sub AdxRibbonButton135_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton135.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        Dim mybtn As ADXRibbonButton = DirectCast(sender, ADXRibbonButton)

        Try
            SetupEnvForSingle()
            ' ShootingStar runs only when the Type3 check above did not return early.
            PlaceTechResults(ShootingStar(), 1, mybtn.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", vbSystemModal, "NorriRia")
        End Try
    End Sub
    Private Sub AdxRibbonButton136_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton136.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        Dim mybtn As ADXRibbonButton = DirectCast(sender, ADXRibbonButton)

        Try
            SetupEnvForSingle()
            ' The two empty strings are fixed here, so no information beyond the result, the 1 and
            ' the caption reaches PlaceTechResults from this button.
            PlaceTechResults(ShortLineCandle(), 1, mybtn.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", vbSystemModal, "NorriRia")
        End Try
    End Sub
    ''' <summary>
    ''' Buttons 139, 138 and 137 have their handlers in descending order. The Handles clauses, not
    ''' the order in the file, decide which of StickSandwitch, StalledPattern and SpinningTop each
    ''' button runs.
    ''' </summary>
    Private Sub AdxRibbonButton139_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton139.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        Dim mybtn As ADXRibbonButton = DirectCast(sender, ADXRibbonButton)

        Try
            SetupEnvForSingle()
            ' StickSandwitch is called by that exact name, so renaming the function means editing
            ' this call as well.
            PlaceTechResults(StickSandwitch(), 1, mybtn.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", vbSystemModal, "NorriRia")
        End Try
    End Sub
    Private Sub AdxRibbonButton138_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton138.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        Dim mybtn As ADXRibbonButton = DirectCast(sender, ADXRibbonButton)

        Try
            SetupEnvForSingle()
            ' StalledPattern's result is placed with the same caption-driven label as the other
            ' patterns.
            PlaceTechResults(StalledPattern(), 1, mybtn.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", vbSystemModal, "NorriRia")
        End Try
    End Sub
    Private Sub AdxRibbonButton137_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton137.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        Dim mybtn As ADXRibbonButton = DirectCast(sender, ADXRibbonButton)

        Try
            SetupEnvForSingle()
            ' SpinningTop follows the same setup, compute and place sequence inside the guarded
            ' block.
            PlaceTechResults(SpinningTop(), 1, mybtn.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", vbSystemModal, "NorriRia")
        End Try
    End Sub
    Private Sub AdxRibbonButton140_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton140.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        Dim mybtn As ADXRibbonButton = DirectCast(sender, ADXRibbonButton)

        Try
            SetupEnvForSingle()
            ' Takuri and TakuriGap are separate buttons (140 and 141), each calling its own
            ' function.
            PlaceTechResults(Takuri(), 1, mybtn.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", vbSystemModal, "NorriRia")
        End Try
    End Sub
    Private Sub AdxRibbonButton141_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton141.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        Dim mybtn As ADXRibbonButton = DirectCast(sender, ADXRibbonButton)

        Try
            SetupEnvForSingle()
            ' If TakuriGap throws, the handler shows the generic box and ends normally.
            PlaceTechResults(TakuriGap(), 1, mybtn.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", vbSystemModal, "NorriRia")
        End Try
    End Sub
    Private Sub AdxRibbonButton142_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton142.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        Dim mybtn As ADXRibbonButton = DirectCast(sender, ADXRibbonButton)

        Try
            SetupEnvForSingle()
            ' Thursting is called under its name as written, and its result is passed straight
            ' into placement.
            PlaceTechResults(Thursting(), 1, mybtn.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", vbSystemModal, "NorriRia")
        End Try
    End Sub
    Private Sub AdxRibbonButton143_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton143.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        Dim mybtn As ADXRibbonButton = DirectCast(sender, ADXRibbonButton)

        Try
            SetupEnvForSingle()
            ' Tristar runs only after SetupEnvForSingle has completed on this same click.
            PlaceTechResults(Tristar(), 1, mybtn.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", vbSystemModal, "NorriRia")
        End Try
    End Sub
    Private Sub AdxRibbonButton144_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton144.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        Dim mybtn As ADXRibbonButton = DirectCast(sender, ADXRibbonButton)

        Try
            SetupEnvForSingle()
            ' Unique3River's return value is the first argument of PlaceTechResults and is
            ' evaluated before the call begins.
            PlaceTechResults(Unique3River(), 1, mybtn.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", vbSystemModal, "NorriRia")
        End Try
    End Sub
    Private Sub AdxRibbonButton145_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton145.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        Dim mybtn As ADXRibbonButton = DirectCast(sender, ADXRibbonButton)

        Try
            SetupEnvForSingle()
            ' UpsideGap2Crows and UpsideDownGap (buttons 145 and 146) are the last two pattern
            ' handlers and are wired the same way as the rest.
            PlaceTechResults(UpsideGap2Crows(), 1, mybtn.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", vbSystemModal, "NorriRia")
        End Try
    End Sub
    Private Sub AdxRibbonButton146_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton146.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        Dim mybtn As ADXRibbonButton = DirectCast(sender, ADXRibbonButton)

        Try
            SetupEnvForSingle()
            ' A failure in UpsideDownGap or in the placement ends up in the same Catch text as
            ' every other candle handler.
            PlaceTechResults(UpsideDownGap(), 1, mybtn.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", vbSystemModal, "NorriRia")
        End Try
    End Sub

#End Region


#Region "ATR 49"

    ''' <summary>
    ''' This ATR handler uses the same sequence as the candle handlers, differing only in its
    ''' license tier and its function.
    ''' </summary>
    Private Sub AdxRibbonButton45_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton45.OnClick
        ' ATR needs the Type2 license rather than Type3. The code alone does not show whether one
        ' license type includes the other, so the two checks must be kept separately.
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        Dim mybtn As ADXRibbonButton = DirectCast(sender, ADXRibbonButton)

        Try
            SetupEnvForSingle()
            ' ATR() is evaluated after setup and its result is placed under the clicked button's
            ' caption. Any failure reaches the same Catch message.
            PlaceTechResults(ATR(), 1, mybtn.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", vbSystemModal, "NorriRia")
        End Try
    End Sub

#End Region


End Class
