Imports Microsoft.Office.Core
Imports System.ComponentModel
Imports System.Deployment.Application
Imports AddinExpress.MSO
Imports AddinExpress.RTD
Imports AddinExpress.XL
Imports TicTacTec.TA.Library
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports NorriRia.headers
Imports DevExpress.XtraCharts
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Web.Script.Serialization
Imports RestSharp
Imports Newtonsoft.Json.Linq
Imports System.Runtime.Caching
Imports MathNet.Numerics.Statistics

Partial Public Class AddinModule

    Inherits ADXAddinModule

    ''' <summary>
    ''' Returns one integer per usable row from the library's high-wave candle check. Zero means no
    ''' match, and a nonzero value marks a match, with the sign giving direction.
    ''' </summary>
    Public Function HighWave() As Object

        'Identifier	CDLHIGHWAVE
        'Function Name	Hignwave
        'Description	High-Kerzenwellen

        'Copy the OHLC value to a double array
        'that can be passed as parameter to 
        'the library routines
        Dim OHLC As System.Array = OHLCDoubleData(Nothing, False)
        ' Columns 0 to 3 are taken as open, high, low and close, in that order, and every library
        ' call below depends on it.
        Dim ROpen(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            ROpen(i) = CDbl(OHLC(i, 0))
        Next
        Dim High(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            High(i) = CDbl(OHLC(i, 1))
        Next
        Dim Low(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            Low(i) = CDbl(OHLC(i, 2))
        Next
        Dim Close(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            Close(i) = CDbl(OHLC(i, 3))
        Next

        ' Reverses the sequence of elements
        '  in the one-dimensional Array.
        Array.Reverse(Close)
        ' All four series must be reversed together, so the library reads the selection from its
        ' last row toward its first. Reversing only some of them would pair prices from different
        ' rows.
        Array.Reverse(ROpen)
        Array.Reverse(High)
        Array.Reverse(Low)

        'Prepare a array to receive the result.
        Dim trueCopy(UBound(OHLC, 1) - TicTacTec.TA.Library.Core.CdlHignWaveLookback()) As Integer

        Dim retCode As TicTacTec.TA.Library.Core.RetCode 'see if Finction worked 
        'Call the function
        retCode = TicTacTec.TA.Library.Core.CdlHignWave(0, UBound(OHLC, 1), ROpen, High, Low, Close, -10, -10, trueCopy)
        ' Reversing the output lines it up with the selection again. With 10 rows and a lookback
        ' of 2, slot j holds the signal for selected row j, and the last 2 selected rows get no
        ' value because they only serve as history for the check.
        Array.Reverse(trueCopy)

        Return trueCopy

    End Function
    ''' <summary>
    ''' Harami signals, using the same steps and row alignment as HighWave.
    ''' </summary>
    Public Function HaramiPattern() As Object

        'Identifier	CDLHARAMI
        'Function Name	Harami
        'Description	Harami

        'Copy the OHLC value to a double array
        'that can be passed as parameter to 
        'the library routines
        Dim OHLC As System.Array = OHLCDoubleData(Nothing, False)
        Dim ROpen(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            ROpen(i) = CDbl(OHLC(i, 0))
        Next
        Dim High(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            High(i) = CDbl(OHLC(i, 1))
        Next
        Dim Low(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            Low(i) = CDbl(OHLC(i, 2))
        Next
        Dim Close(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            Close(i) = CDbl(OHLC(i, 3))
        Next

        ' Reverses the sequence of elements
        '  in the one-dimensional Array.
        Array.Reverse(Close)
        Array.Reverse(ROpen)
        Array.Reverse(High)
        Array.Reverse(Low)

        'Prepare a array to receive the result.
        Dim trueCopy(UBound(OHLC, 1) - TicTacTec.TA.Library.Core.CdlHaramiLookback()) As Integer

        Dim retCode As TicTacTec.TA.Library.Core.RetCode 'see if Finction worked 
        'Call the function
        retCode = TicTacTec.TA.Library.Core.CdlHarami(0, UBound(OHLC, 1), ROpen, High, Low, Close, -10, -10, trueCopy)
        Array.Reverse(trueCopy)

        Return trueCopy

    End Function

    ''' <summary>
    ''' Hanging man signals, using the same steps and row alignment as HighWave.
    ''' </summary>
    Public Function HangingMan() As Object

        'Identifier	CDLHANGINGMAN
        'Function Name	HangingMan
        'Description	Hanging Man

        'Copy the OHLC value to a double array
        'that can be passed as parameter to 
        'the library routines
        Dim OHLC As System.Array = OHLCDoubleData(Nothing, False)
        Dim ROpen(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            ROpen(i) = CDbl(OHLC(i, 0))
        Next
        Dim High(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            High(i) = CDbl(OHLC(i, 1))
        Next
        Dim Low(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            Low(i) = CDbl(OHLC(i, 2))
        Next
        Dim Close(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            Close(i) = CDbl(OHLC(i, 3))
        Next

        ' Reverses the sequence of elements
        '  in the one-dimensional Array.
        Array.Reverse(Close)
        Array.Reverse(ROpen)
        Array.Reverse(High)
        Array.Reverse(Low)

        'Prepare a array to receive the result.
        Dim trueCopy(UBound(OHLC, 1) - TicTacTec.TA.Library.Core.CdlHangingManLookback()) As Integer

        Dim retCode As TicTacTec.TA.Library.Core.RetCode 'see if Finction worked 
        'Call the function
        retCode = TicTacTec.TA.Library.Core.CdlHangingMan(0, UBound(OHLC, 1), ROpen, High, Low, Close, -10, -10, trueCopy)
        Array.Reverse(trueCopy)

        Return trueCopy
    End Function

    ''' <summary>
    ''' Hammer signals, using the same steps and row alignment as HighWave.
    ''' </summary>
    Public Function Hammer() As Object

        'Identifier	CDLHAMMER
        'Function Name	Hammer
        'Description	Hammer


        'Copy the OHLC value to a double array
        'that can be passed as parameter to 
        'the library routines
        Dim OHLC As System.Array = OHLCDoubleData(Nothing, False)
        Dim ROpen(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            ROpen(i) = CDbl(OHLC(i, 0))
        Next
        Dim High(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            High(i) = CDbl(OHLC(i, 1))
        Next
        Dim Low(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            Low(i) = CDbl(OHLC(i, 2))
        Next
        Dim Close(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            Close(i) = CDbl(OHLC(i, 3))
        Next

        ' Reverses the sequence of elements
        '  in the one-dimensional Array.
        Array.Reverse(Close)
        Array.Reverse(ROpen)
        Array.Reverse(High)
        Array.Reverse(Low)

        'Prepare a array to receive the result.
        Dim trueCopy(UBound(OHLC, 1) - TicTacTec.TA.Library.Core.CdlHammerLookback()) As Integer

        Dim retCode As TicTacTec.TA.Library.Core.RetCode 'see if Finction worked 
        'Call the function
        retCode = TicTacTec.TA.Library.Core.CdlHammer(0, UBound(OHLC, 1), ROpen, High, Low, Close, -10, -10, trueCopy)
        Array.Reverse(trueCopy)

        Return trueCopy
    End Function

    ''' <summary>
    ''' Gravestone doji signals, using the same steps and row alignment as HighWave.
    ''' </summary>
    Public Function GraveStoneDoji() As Object

        'Identifier	CDLGRAVESTONEDOJI
        'Function Name	GraveStoneDoji
        'Description	Grabstein-Doji

        'Copy the OHLC value to a double array
        'that can be passed as parameter to 
        'the library routines
        Dim OHLC As System.Array = OHLCDoubleData(Nothing, False)
        Dim ROpen(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            ROpen(i) = CDbl(OHLC(i, 0))
        Next
        Dim High(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            High(i) = CDbl(OHLC(i, 1))
        Next
        Dim Low(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            Low(i) = CDbl(OHLC(i, 2))
        Next
        Dim Close(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            Close(i) = CDbl(OHLC(i, 3))
        Next

        ' Reverses the sequence of elements
        '  in the one-dimensional Array.
        Array.Reverse(Close)
        Array.Reverse(ROpen)
        Array.Reverse(High)
        Array.Reverse(Low)

        'Prepare a array to receive the result.
        Dim trueCopy(UBound(OHLC, 1) - TicTacTec.TA.Library.Core.CdlGravestoneDojiLookback()) As Integer

        Dim retCode As TicTacTec.TA.Library.Core.RetCode 'see if Finction worked 
        'Call the function
        retCode = TicTacTec.TA.Library.Core.CdlGravestoneDoji(0, UBound(OHLC, 1), ROpen, High, Low, Close, -10, -10, trueCopy)
        Array.Reverse(trueCopy)

        Return trueCopy
    End Function

    ''' <summary>
    ''' Evening doji star signals. This is the only pattern here that needs a penetration level. It
    ''' is fixed at 0.3 when the settings ask for defaults, and otherwise the user is asked on every
    ''' call.
    ''' </summary>
    Public Function EveningDojiStar() As Object

        'Identifier	CDLEVENINGDOJISTAR
        'Function Name	EveningDojiStar
        'Description	Evening Doji Star

        'Copy the OHLC value to a double array
        'that can be passed as parameter to 
        'the library routines
        Dim OHLC As System.Array = OHLCDoubleData(Nothing, False)
        Dim ROpen(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            ROpen(i) = CDbl(OHLC(i, 0))
        Next
        Dim High(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            High(i) = CDbl(OHLC(i, 1))
        Next
        Dim Low(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            Low(i) = CDbl(OHLC(i, 2))
        Next
        Dim Close(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            Close(i) = CDbl(OHLC(i, 3))
        Next

        ' Reverses the sequence of elements
        '  in the one-dimensional Array.
        Array.Reverse(Close)
        Array.Reverse(ROpen)
        Array.Reverse(High)
        Array.Reverse(Low)


        Dim optInPenetration As Double
        If My.Settings.UseDefaultValuesforTech Then
            optInPenetration = 0.3
        Else
            ' Excel's InputBox returns False when cancelled, which ends the job. Text that is not
            ' a number fails the conversion to Double here.
            Dim penetrationInput As Object = ExcelApp.InputBox("What penetration level", "NorriRia", 0.3, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value)
            If TypeOf penetrationInput Is Boolean Then Throw New Exception("Incorrect inputs, try again.")
            optInPenetration = penetrationInput

        End If

        'Prepare a array to receive the result.
        Dim trueCopy(UBound(OHLC, 1) - TicTacTec.TA.Library.Core.CdlEveningDojiStarLookback(optInPenetration)) As Integer

        Dim retCode As TicTacTec.TA.Library.Core.RetCode 'see if Finction worked 
        'Call the function
        retCode = TicTacTec.TA.Library.Core.CdlEveningDojiStar(0, UBound(OHLC, 1), ROpen, High, Low, Close, optInPenetration, -10, -10, trueCopy)
        Array.Reverse(trueCopy)

        Return trueCopy
    End Function

    ''' <summary>
    ''' Signals from the library's gap side-by-side white lines check, using the same steps and row
    ''' alignment as HighWave.
    ''' </summary>
    Public Function UpSideLine() As Object

        'Identifier	CDLGAPSIDESIDEWHITE

        'Copy the OHLC value to a double array
        'that can be passed as parameter to 
        'the library routines
        Dim OHLC As System.Array = OHLCDoubleData(Nothing, False)
        Dim ROpen(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            ROpen(i) = CDbl(OHLC(i, 0))
        Next
        Dim High(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            High(i) = CDbl(OHLC(i, 1))
        Next
        Dim Low(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            Low(i) = CDbl(OHLC(i, 2))
        Next
        Dim Close(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            Close(i) = CDbl(OHLC(i, 3))
        Next

        ' Reverses the sequence of elements
        '  in the one-dimensional Array.
        Array.Reverse(Close)
        Array.Reverse(ROpen)
        Array.Reverse(High)
        Array.Reverse(Low)

        'Prepare a array to receive the result.
        Dim trueCopy(UBound(OHLC, 1) - TicTacTec.TA.Library.Core.CdlGapSideSideWhiteLookback()) As Integer

        Dim retCode As TicTacTec.TA.Library.Core.RetCode 'see if Finction worked 
        'Call the function
        retCode = TicTacTec.TA.Library.Core.CdlGapSideSideWhite(0, UBound(OHLC, 1), ROpen, High, Low, Close, -10, -10, trueCopy)
        Array.Reverse(trueCopy)

        Return trueCopy

    End Function
    ''' <summary>
    ''' Engulfing pattern signals, using the same steps and row alignment as HighWave.
    ''' </summary>
    Public Function EngulfingPattern() As Object

        'Identifier	CDLENGULFING
        'Function Name	CDLENGULFING
        'Description	Re-Umfassendes Muster

        'Copy the OHLC value to a double array
        'that can be passed as parameter to 
        'the library routines
        Dim OHLC As System.Array = OHLCDoubleData(Nothing, False)
        Dim ROpen(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            ROpen(i) = CDbl(OHLC(i, 0))
        Next
        Dim High(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            High(i) = CDbl(OHLC(i, 1))
        Next
        Dim Low(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            Low(i) = CDbl(OHLC(i, 2))
        Next
        Dim Close(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            Close(i) = CDbl(OHLC(i, 3))
        Next

        ' Reverses the sequence of elements
        '  in the one-dimensional Array.
        Array.Reverse(Close)
        Array.Reverse(ROpen)
        Array.Reverse(High)
        Array.Reverse(Low)

        'Prepare a array to receive the result.
        Dim trueCopy(UBound(OHLC, 1) - TicTacTec.TA.Library.Core.CdlEngulfingLookback()) As Integer

        Dim retCode As TicTacTec.TA.Library.Core.RetCode 'see if Finction worked 
        'Call the function
        retCode = TicTacTec.TA.Library.Core.CdlEngulfing(0, UBound(OHLC, 1), ROpen, High, Low, Close, -10, -10, trueCopy)
        Array.Reverse(trueCopy)

        Return trueCopy

    End Function

    ''' <summary>
    ''' Dragonfly doji signals, using the same steps and row alignment as HighWave.
    ''' </summary>
    Public Function DragonFlyDoji() As Object

        'Identifier	CDLDRAGONFLYDOJI
        'Function Name	DRAGONFLYDOJI
        'Description	Libellen-Doji

        'Copy the OHLC value to a double array
        'that can be passed as parameter to 
        'the library routines
        Dim OHLC As System.Array = OHLCDoubleData(Nothing, False)
        Dim ROpen(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            ROpen(i) = CDbl(OHLC(i, 0))
        Next
        Dim High(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            High(i) = CDbl(OHLC(i, 1))
        Next
        Dim Low(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            Low(i) = CDbl(OHLC(i, 2))
        Next
        Dim Close(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            Close(i) = CDbl(OHLC(i, 3))
        Next

        ' Reverses the sequence of elements
        '  in the one-dimensional Array.
        Array.Reverse(Close)
        Array.Reverse(ROpen)
        Array.Reverse(High)
        Array.Reverse(Low)

        'Prepare a array to receive the result.
        Dim trueCopy(UBound(OHLC, 1) - TicTacTec.TA.Library.Core.CdlDragonflyDojiLookback()) As Integer

        Dim retCode As TicTacTec.TA.Library.Core.RetCode 'see if Finction worked 
        'Call the function
        retCode = TicTacTec.TA.Library.Core.CdlDragonflyDoji(0, UBound(OHLC, 1), ROpen, High, Low, Close, -10, -10, trueCopy)
        Array.Reverse(trueCopy)

        Return trueCopy
    End Function

    ''' <summary>
    ''' Doji star signals, using the same steps and row alignment as HighWave.
    ''' </summary>
    Public Function DojiStar() As Object

        'Identifier	CDLDOJISTAR
        'Function Name	DOJISTAR        'Description	DOJISTAR

        'Copy the OHLC value to a double array
        'that can be passed as parameter to 
        'the library routines
        Dim OHLC As System.Array = OHLCDoubleData(Nothing, False)
        Dim ROpen(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            ROpen(i) = CDbl(OHLC(i, 0))
        Next
        Dim High(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            High(i) = CDbl(OHLC(i, 1))
        Next
        Dim Low(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            Low(i) = CDbl(OHLC(i, 2))
        Next
        Dim Close(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            Close(i) = CDbl(OHLC(i, 3))
        Next

        ' Reverses the sequence of elements
        '  in the one-dimensional Array.
        Array.Reverse(Close)
        Array.Reverse(ROpen)
        Array.Reverse(High)
        Array.Reverse(Low)

        'Prepare a array to receive the result.
        Dim trueCopy(UBound(OHLC, 1) - TicTacTec.TA.Library.Core.CdlDojiStarLookback()) As Integer

        Dim retCode As TicTacTec.TA.Library.Core.RetCode 'see if Finction worked 
        'Call the function
        retCode = TicTacTec.TA.Library.Core.CdlDojiStar(0, UBound(OHLC, 1), ROpen, High, Low, Close, -10, -10, trueCopy)
        Array.Reverse(trueCopy)

        Return trueCopy
    End Function

    ''' <summary>
    ''' Median price per row, (high + low) / 2; for example, a high of 12 and a low of 8 give 10.
    ''' The result is Double, unlike the integer pattern signals.
    ''' </summary>
    Public Function MedianPrice() As Object

        'Identifier	MEDPRICE
        'Function Name	MEDPRICE
        'Description	MEDPRICE

        'Copy the OHLC value to a double array
        'that can be passed as parameter to 
        'the library routines
        Dim OHLC As System.Array = OHLCDoubleData(Nothing, False)
        Dim ROpen(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            ROpen(i) = CDbl(OHLC(i, 0))
        Next
        Dim High(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            High(i) = CDbl(OHLC(i, 1))
        Next
        Dim Low(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            Low(i) = CDbl(OHLC(i, 2))
        Next
        Dim Close(OHLC.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(OHLC, 1)
            Close(i) = CDbl(OHLC(i, 3))
        Next

        ' Reverses the sequence of elements
        '  in the one-dimensional Array.
        Array.Reverse(Close)
        Array.Reverse(ROpen)
        Array.Reverse(High)
        Array.Reverse(Low)

        'Prepare a array to receive the result.
        Dim trueCopy(UBound(OHLC, 1) - TicTacTec.TA.Library.Core.MedPriceLookback()) As Double

        Dim retCode As TicTacTec.TA.Library.Core.RetCode 'see if Finction worked 
        'Call the function
        retCode = TicTacTec.TA.Library.Core.MedPrice(0, UBound(OHLC, 1), High, Low, -10, -10, trueCopy)
        Array.Reverse(trueCopy)

        Return trueCopy

    End Function
End Class
