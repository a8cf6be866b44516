' Ribbon click handlers that run a technical indicator or candlestick-pattern calculation and hand
' its result to PlaceTechResults for placement. Each handler follows the same path: a Type3
' license check that exits early with the shared error box, then SetupEnvForSingle, then the
' calculation function, whose return value goes straight into PlaceTechResults along with a series
' count and up to three series names. SetupEnvForSingle always runs before the calculation is
' evaluated, because the calculation call is only an argument of the statement after it. Any
' exception from those steps ends in the same system-modal message. Stochastic RSI labels its two
' outputs FastK and FastD, while the other commands label one output with the clicked button's
' caption.
Imports AddinExpress.RTD
Imports NorriRia.Common

Imports AddinExpress.XL
Imports NorriRia.MarketData
Imports System.Net.Http


Imports System.Web
Imports NorriRia.Utilities
Imports office = Microsoft.Office.Core

Imports YFin = NorriRia.Yahoo.YahooHelper

Imports NorriRia.Utilities.Utils
Imports Microsoft.Office.Interop

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule


#Region " Stochastic RSI"

    ''' <summary>
    ''' Stochastic RSI handler. Unlike the other handlers here, it never reads the sender, because
    ''' both output labels are fixed strings rather than the button caption.
    ''' </summary>
    Private Sub AdxRibbonButton74_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton74.OnClick

        ' In a single-line If, both statements after Then run only on the invalid branch. The
        ' error box shows and Return leaves before any setup or calculation, while a valid Type3
        ' license falls through to the Try.
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return


        ' One Try covers setup, calculation and placement, so a failure in any of them ends in the
        ' same message and nothing after the failing step runs.
        Try
            ' Runs before stochrsi() is evaluated, since that call happens only while the
            ' arguments of the next statement are being built.
            SetupEnvForSingle()
            ' Count 2 goes with the two non-empty names FastK and FastD, and the third name stays
            ' empty. Every other handler in this file passes 1 with a single caption name.
            PlaceTechResults(stochrsi(), 2, "FastK", "FastD", "")
        Catch ex As Exception
            ' The exception object is not shown, so the user sees only this generic text.
            ' SystemModal keeps the box above other windows until it is dismissed.
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

#End Region

#Region " TRIX"

    ''' <summary>
    ''' TRIX handler. Its single output series is labelled with the ribbon button's own caption, so
    ''' changing that caption changes the label that is written out.
    ''' </summary>
    Private Sub AdxRibbonButton75_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton75.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return

        ' The sender is converted to ADXRibbonButton by an implicit narrowing assignment that sits
        ' before the Try. That conversion is therefore outside the catch below, which only covers
        ' setup, calculation and placement.
        Dim b As AddinExpress.MSO.ADXRibbonButton = sender
        Try
            SetupEnvForSingle()
            ' TRIX() is evaluated first, then its result goes to PlaceTechResults with count 1 and
            ' b.Caption as the only name. The two trailing empty strings fill the unused name
            ' slots.
            PlaceTechResults(TRIX(), 1, b.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

#End Region

#Region " Ultimate Oscillator"

    ''' <summary>
    ''' Ultimate Oscillator handler, with the same sequence as TRIX: license check, setup,
    ''' calculation, then placement under one caption-named series.
    ''' </summary>
    Private Sub AdxRibbonButton76_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton76.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return

        Dim b As AddinExpress.MSO.ADXRibbonButton = sender
        Try
            SetupEnvForSingle()
            ' UltimateOscillator() is an argument, so a failure inside it means PlaceTechResults
            ' never runs and control goes straight to the catch.
            PlaceTechResults(UltimateOscillator(), 1, b.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

#End Region

#Region " Williams's % R"

    ''' <summary>
    ''' Williams %R handler. The license tier checked is Type3, as it is for every command in this
    ''' file.
    ''' </summary>
    Private Sub AdxRibbonButton77_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton77.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return

        Dim b As AddinExpress.MSO.ADXRibbonButton = sender
        Try
            SetupEnvForSingle()
            ' The WillR() result is placed as one series whose name is the text currently shown on
            ' the ribbon button.
            PlaceTechResults(WillR(), 1, b.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

#End Region

#Region " Two Crows"

    ''' <summary>
    ''' Two Crows handler. Pattern commands reuse the indicator flow unchanged, so their result is
    ''' also placed as one caption-named series through PlaceTechResults.
    ''' </summary>
    Private Sub AdxRibbonButton86_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton86.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return

        Dim b As AddinExpress.MSO.ADXRibbonButton = sender
        Try
            SetupEnvForSingle()
            ' TwoCrows() runs only after SetupEnvForSingle has returned without throwing.
            PlaceTechResults(TwoCrows(), 1, b.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

#End Region

#Region " Three inside up/down"

    ''' <summary>
    ''' Three inside up/down handler, which passes the ThreeInsideUpDown() result as one
    ''' caption-named series.
    ''' </summary>
    Private Sub AdxRibbonButton88_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton88.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return

        Dim b As AddinExpress.MSO.ADXRibbonButton = sender
        Try
            SetupEnvForSingle()
            ' The same count and empty trailing names as the other single-series commands keep
            ' PlaceTechResults writing exactly one labelled output here.
            PlaceTechResults(ThreeInsideUpDown(), 1, b.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

#End Region

#Region " Three Line Strike"

    ''' <summary>
    ''' Three Line Strike handler. The early Return on an invalid license means SetupEnvForSingle
    ''' never runs for an unlicensed click.
    ''' </summary>
    Private Sub AdxRibbonButton89_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton89.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return

        Dim b As AddinExpress.MSO.ADXRibbonButton = sender
        Try
            SetupEnvForSingle()
            ' ThreeLineStrike() is called once per click, and its result is not kept after
            ' PlaceTechResults returns.
            PlaceTechResults(ThreeLineStrike(), 1, b.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

#End Region

#Region " Three Outside Up/Down"

    ''' <summary>
    ''' Three Outside Up/Down handler, using the caption-labelled single-series flow.
    ''' </summary>
    Private Sub AdxRibbonButton90_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton90.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return

        Dim b As AddinExpress.MSO.ADXRibbonButton = sender
        Try
            SetupEnvForSingle()
            ' Any exception from ThreeOutsideUpDown() or from placing its result produces the
            ' generic retry message rather than the exception text.
            PlaceTechResults(ThreeOutsideUpDown(), 1, b.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub
    Private Sub AdxRibbonButton91_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean)

    End Sub
#End Region

#Region " Abondoned Baby"

    ''' <summary>
    ''' Abondoned Baby handler. The calculation it invokes is AbondonedBaby().
    ''' </summary>
    Private Sub AdxRibbonButton93_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton93.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return

        Dim b As AddinExpress.MSO.ADXRibbonButton = sender
        Try
            SetupEnvForSingle()
            ' The result is placed with count 1, and the button caption is its only label.
            PlaceTechResults(AbondonedBaby(), 1, b.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

#End Region

#Region " Advance Block"

    ''' <summary>
    ''' Advance Block handler. The calculation it calls is named AdvancedBlock(), which differs from
    ''' the region title, so search by the function name when tracing it.
    ''' </summary>
    Private Sub AdxRibbonButton94_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton94.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return

        Dim b As AddinExpress.MSO.ADXRibbonButton = sender
        Try
            SetupEnvForSingle()
            ' AdvancedBlock() is evaluated after setup, and its output is written as one series.
            PlaceTechResults(AdvancedBlock(), 1, b.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

#End Region

#Region " Bit Hold"

    ''' <summary>
    ''' Bit Hold handler. The calculation it invokes is BetHold(), not a function named after the
    ''' region title.
    ''' </summary>
    Private Sub AdxRibbonButton95_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton95.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return

        Dim b As AddinExpress.MSO.ADXRibbonButton = sender
        Try
            SetupEnvForSingle()
            ' BetHold() output is placed under the caption of the button that raised the click.
            PlaceTechResults(BetHold(), 1, b.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub
    Private Sub AdxRibbonButton96_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean)

    End Sub

#End Region

#Region " Marabozu"

    ''' <summary>
    ''' Closing Marubozu command. It writes one series named by the caption.
    ''' </summary>
    Private Sub AdxRibbonButton97_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton97.OnClick

        ' The same Type3 gate as the other commands, checked before the sender is even read.
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return

        Dim b As AddinExpress.MSO.ADXRibbonButton = sender
        Try
            SetupEnvForSingle()
            ' ClosingMarubozu() supplies the data. The label comes from the ribbon caption at
            ' click time, not from a string in code.
            PlaceTechResults(ClosingMarubozu(), 1, b.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

#End Region

#Region " Concealing Baby Swallow"

    ''' <summary>
    ''' Concealing Baby Swallow handler, with a license gate, setup, the ConcealingBabySwallow()
    ''' calculation and one caption-named series.
    ''' </summary>
    Private Sub AdxRibbonButton98_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton98.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return

        Dim b As AddinExpress.MSO.ADXRibbonButton = sender
        Try
            SetupEnvForSingle()
            ' A failure anywhere in this statement or in the setup call above shows the shared
            ' retry message.
            PlaceTechResults(ConcealingBabySwallow(), 1, b.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

#End Region

#Region " Counter Attack"

    ''' <summary>
    ''' Counter Attack handler. CounterAttack() is evaluated only after the environment setup
    ''' succeeds.
    ''' </summary>
    Private Sub AdxRibbonButton99_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton99.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return

        Dim b As AddinExpress.MSO.ADXRibbonButton = sender
        Try
            SetupEnvForSingle()
            PlaceTechResults(CounterAttack(), 1, b.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

#End Region

#Region " Dark Cloud Color"

    ''' <summary>
    ''' Dark Cloud Color handler. It calls DarkCloudColor() and places its result as one series.
    ''' </summary>
    Private Sub AdxRibbonButton100_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton100.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return

        Dim b As AddinExpress.MSO.ADXRibbonButton = sender
        Try
            SetupEnvForSingle()
            ' Count 1 with a single non-empty name, following the pattern every caption-based
            ' handler here uses.
            PlaceTechResults(DarkCloudColor(), 1, b.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

#End Region

#Region " Doji"

    ''' <summary>
    ''' Doji handler. The series label is the Doji button's caption.
    ''' </summary>
    Private Sub AdxRibbonButton101_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton101.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return

        Dim b As AddinExpress.MSO.ADXRibbonButton = sender
        Try
            SetupEnvForSingle()
            ' Doji() runs between setup and placement, and its return value is passed on without
            ' being inspected here.
            PlaceTechResults(Doji(), 1, b.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

#End Region

#Region " Doji Star"

    ''' <summary>
    ''' Doji Star handler, which places the DojiStar() output as one caption-named series.
    ''' </summary>
    Private Sub AdxRibbonButton102_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton102.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return

        Dim b As AddinExpress.MSO.ADXRibbonButton = sender
        Try
            SetupEnvForSingle()
            PlaceTechResults(DojiStar(), 1, b.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

#End Region

#Region " Dragon Fly Doji"

    ''' <summary>
    ''' Dragon Fly Doji handler. It calls DragonFlyDoji() under the same Type3 license requirement.
    ''' </summary>
    Private Sub AdxRibbonButton103_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton103.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return

        Dim b As AddinExpress.MSO.ADXRibbonButton = sender
        Try
            SetupEnvForSingle()
            ' If DragonFlyDoji() throws, PlaceTechResults is skipped, so nothing is placed for
            ' this click.
            PlaceTechResults(DragonFlyDoji(), 1, b.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

#End Region

#Region " Engulfing Pattern"

    ''' <summary>
    ''' Engulfing Pattern handler. Its output is labelled by the button caption, so two buttons
    ''' sharing a caption would produce identically named series.
    ''' </summary>
    Private Sub AdxRibbonButton104_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton104.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return

        Dim b As AddinExpress.MSO.ADXRibbonButton = sender
        Try
            SetupEnvForSingle()
            PlaceTechResults(EngulfingPattern(), 1, b.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

#End Region

#Region " Evening Doji Star"

    ''' <summary>
    ''' Evening Doji Star handler, which places the EveningDojiStar() result as a single series.
    ''' </summary>
    Private Sub AdxRibbonButton105_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton105.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return

        Dim b As AddinExpress.MSO.ADXRibbonButton = sender
        Try
            SetupEnvForSingle()
            ' The trailing empty strings leave the second and third name slots unused, consistent
            ' with count 1.
            PlaceTechResults(EveningDojiStar(), 1, b.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

#End Region

#Region " Evening Star"

    ''' <summary>
    ''' Evening Star handler. EveningStar() is evaluated once, after setup.
    ''' </summary>
    Private Sub AdxRibbonButton106_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton106.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return

        Dim b As AddinExpress.MSO.ADXRibbonButton = sender
        Try
            SetupEnvForSingle()
            PlaceTechResults(EveningStar(), 1, b.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

#End Region

#Region " Upside Down"

    ''' <summary>
    ''' Upside Down handler. The calculation it invokes is UpSideLine(), whose name differs from the
    ''' region title.
    ''' </summary>
    Private Sub AdxRibbonButton107_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton107.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return

        Dim b As AddinExpress.MSO.ADXRibbonButton = sender
        Try
            SetupEnvForSingle()
            ' UpSideLine() output is written as one series named after the button caption.
            PlaceTechResults(UpSideLine(), 1, b.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

#End Region

#Region " Grave Stone Doji"

    ''' <summary>
    ''' Grave Stone Doji handler, following the license, setup, calculate and place order.
    ''' </summary>
    Private Sub AdxRibbonButton108_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton108.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return

        Dim b As AddinExpress.MSO.ADXRibbonButton = sender
        Try
            SetupEnvForSingle()
            ' Any exception here, including from GraveStoneDoji(), is replaced by the generic
            ' message, so diagnosing a failure needs a debugger rather than the dialog.
            PlaceTechResults(GraveStoneDoji(), 1, b.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

#End Region

#Region " Hammer"

    ''' <summary>
    ''' Hammer handler. Hammer() runs after SetupEnvForSingle, and its result is labelled with the
    ''' caption.
    ''' </summary>
    Private Sub AdxRibbonButton109_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton109.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return

        Dim b As AddinExpress.MSO.ADXRibbonButton = sender
        Try
            SetupEnvForSingle()
            PlaceTechResults(Hammer(), 1, b.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

#End Region

#Region " Hanging Man"

    ''' <summary>
    ''' Hanging Man handler, which places the HangingMan() result as one caption-labelled series.
    ''' </summary>
    Private Sub AdxRibbonButton110_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton110.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return

        Dim b As AddinExpress.MSO.ADXRibbonButton = sender
        Try
            SetupEnvForSingle()
            PlaceTechResults(HangingMan(), 1, b.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

#End Region

#Region " Harami pattern"

    ''' <summary>
    ''' Harami pattern handler. It calls HaramiPattern() and writes a single output.
    ''' </summary>
    Private Sub AdxRibbonButton111_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton111.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return

        Dim b As AddinExpress.MSO.ADXRibbonButton = sender
        Try
            SetupEnvForSingle()
            PlaceTechResults(HaramiPattern(), 1, b.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

#End Region

#Region " Harami Cross"

    ''' <summary>
    ''' Harami Cross handler. It follows the same steps as the Harami pattern command but calls
    ''' HaramiCross().
    ''' </summary>
    Private Sub AdxRibbonButton112_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton112.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return

        Dim b As AddinExpress.MSO.ADXRibbonButton = sender
        Try
            SetupEnvForSingle()
            PlaceTechResults(HaramiCross(), 1, b.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

#End Region

#Region " High Wave"

    ''' <summary>
    ''' High Wave handler, with a license gate, then setup, then HighWave(), then placement with
    ''' count 1.
    ''' </summary>
    Private Sub AdxRibbonButton113_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton113.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return

        Dim b As AddinExpress.MSO.ADXRibbonButton = sender
        Try
            SetupEnvForSingle()
            PlaceTechResults(HighWave(), 1, b.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

#End Region

#Region " Hikake"

    ''' <summary>
    ''' Hikake handler. Its result is labelled with the Hikake button's caption.
    ''' </summary>
    Private Sub AdxRibbonButton114_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton114.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return

        Dim b As AddinExpress.MSO.ADXRibbonButton = sender
        Try
            SetupEnvForSingle()
            PlaceTechResults(Hikake(), 1, b.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

#End Region

#Region " Hikake Mod"

    ''' <summary>
    ''' Hikake Mod handler. It calls HikakeMod(), a separate function from Hikake(), with an
    ''' identical placement call.
    ''' </summary>
    Private Sub AdxRibbonButton115_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton115.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return

        Dim b As AddinExpress.MSO.ADXRibbonButton = sender
        Try
            SetupEnvForSingle()
            PlaceTechResults(HikakeMod(), 1, b.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

#End Region

#Region " Homing Pigieon"

    ''' <summary>
    ''' Homing Pigieon handler. It calls HomingPigieon() and places the result as one caption-named
    ''' series.
    ''' </summary>
    Private Sub AdxRibbonButton116_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton116.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Return

        Dim b As AddinExpress.MSO.ADXRibbonButton = sender
        Try
            SetupEnvForSingle()
            ' As in every handler in this file, the calculation call is nested in
            ' PlaceTechResults, so ordering after SetupEnvForSingle depends on these two
            ' statements staying in this sequence.
            PlaceTechResults(HomingPigieon(), 1, b.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

#End Region


End Class
