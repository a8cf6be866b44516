' Runs TA-Lib candlestick pattern detectors over the price table returned by OHLCDoubleData and
' returns each result as an Integer array. Every function takes the same path: it copies the
' table's first four columns into open, high, low and close arrays, reverses all four, calls the
' matching TA-Lib Cdl routine over the whole range, and then reverses the output. The two
' reversals cancel, so each score lines up with the table row it was computed for. The functions
' share no fields, and each one fetches the table again on every call.
#Region "Imports"
Imports System
Imports System.Windows.Forms
Imports System.Drawing
Imports Microsoft.Office.Core
Imports Microsoft.Win32

Imports System.Xml.Serialization
Imports System.Data.SqlClient
Imports System.Security
Imports System.Security.AccessControl
Imports System.Security.Permissions
Imports DevExpress.XtraEditors
Imports System.Linq.Expressions
Imports System.Linq
Imports System.Net.Mail

Imports TicTacTec.TA.Library
Imports MathNet.Numerics
Imports MathNet.Numerics.Random
Imports MathNet.Numerics.Statistics
Imports RestSharp
#End Region

Partial Public Class AddinModule

    Inherits AddinExpress.MSO.ADXAddinModule
    ''' <summary>
    ''' No return type is declared, so the Integer array comes back boxed as Object. Element k holds
    ''' the long-line score for table row k; TA-Lib writes a nonzero value where it finds the
    ''' pattern, and the sign gives the direction.
    ''' </summary>
    Public Function LongLineCandle()

        ' Must be a two-dimensional array with a zero-based first dimension and at least four
        ' columns, in the order open, high, low, close, because the loops below read it that way.
        Dim range1 As System.Array = OHLCDoubleData(Nothing, False)
        ' Declaring the array by its upper bound gives UBound+1 elements, one per table row.
        Dim open(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            open(i) = range1(i, 0)
        Next

        Dim high(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            high(i) = range1(i, 1)
        Next

        Dim low(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            low(i) = range1(i, 2)
        Next

        Dim close(range1.GetUpperBound(0)) As Double


        For i = 0 To UBound(range1, 1)
            close(i) = range1(i, 3)
        Next

        ' The library scans from index 0 upward, so reversing feeds it the rows in the opposite
        ' order from the table. All four arrays must be flipped together so that each index still
        ' refers to a single bar.
        Array.Reverse(close)
        Array.Reverse(open)
        Array.Reverse(high)
        Array.Reverse(low)

        ' Sized to the number of bars TA-Lib can score, because the first lookback bars only
        ' supply history. With 100 rows UBound is 99, so a lookback of 2 gives a bound of 97 and
        ' 98 elements. When the row count equals the lookback, the array is empty.
        Dim outInteger(UBound(range1, 1) - TicTacTec.TA.Library.Core.CdlLongLineLookback()) As Integer

        Dim retCode As TicTacTec.TA.Library.Core.RetCode
        ' A startIdx of 0 and an endIdx of UBound cover every bar. The two -10 literals fill the
        ' ByRef outBegIdx and outNBElement slots; VB passes a temporary for a literal, so the
        ' begin index and count that come back are not kept.
        retCode = TicTacTec.TA.Library.Core.CdlLongLine(0, UBound(range1, 1), open, high, low, close, -10, -10, outInteger)


        ' Output element m belongs to reversed bar lookback+m, which is table row N-1-lookback-m,
        ' and flipping the output maps element k to row k. With N=100 and a lookback of 2, element
        ' 0 first scores row 97 and ends at index 97 after the flip, while rows 98 and 99 get no
        ' score.
        Array.Reverse(outInteger)

        Return outInteger

    End Function
    ''' <summary>
    ''' Same pipeline as LongLineCandle but with TA-Lib's long-legged doji detector, so the output
    ''' sizing and the row alignment after the final reverse follow the same arithmetic.
    ''' </summary>
    Public Function LongLeggedDoji()

        Dim range1 As System.Array = OHLCDoubleData(Nothing, False)
        Dim open(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            open(i) = range1(i, 0)
        Next

        Dim high(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            high(i) = range1(i, 1)
        Next

        Dim low(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            low(i) = range1(i, 2)
        Next

        Dim close(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            close(i) = range1(i, 3)
        Next

        Array.Reverse(close)
        Array.Reverse(open)
        Array.Reverse(high)
        Array.Reverse(low)

        ' Taking the lookback from the routine that is called keeps the array length equal to the
        ' number of bars that routine writes. Another pattern's lookback would leave the length
        ' wrong.
        Dim outInteger(UBound(range1, 1) - TicTacTec.TA.Library.Core.CdlLongLeggedDojiLookback()) As Integer

        Dim retCode As TicTacTec.TA.Library.Core.RetCode
        retCode = TicTacTec.TA.Library.Core.CdlLongLeggedDoji(0, UBound(range1, 1), open, high, low, close, -10, -10, outInteger)


        Array.Reverse(outInteger)

        Return outInteger

    End Function
    ''' <summary>
    ''' Ladder bottom spans five bars, so its lookback is larger and more of the table's last rows
    ''' are left without a score.
    ''' </summary>
    Public Function LadderBottom()

        Dim range1 As System.Array = OHLCDoubleData(Nothing, False)
        Dim open(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            open(i) = range1(i, 0)
        Next

        Dim high(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            high(i) = range1(i, 1)
        Next

        Dim low(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            low(i) = range1(i, 2)
        Next

        Dim close(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            close(i) = range1(i, 3)
        Next

        ' The order of these four Reverse calls does not matter, but none may be dropped, or a bar
        ' would combine values from opposite ends of the table.
        Array.Reverse(close)
        Array.Reverse(open)
        Array.Reverse(high)
        Array.Reverse(low)

        Dim outInteger(UBound(range1, 1) - TicTacTec.TA.Library.Core.CdlLadderBottomLookback()) As Integer

        Dim retCode As TicTacTec.TA.Library.Core.RetCode
        retCode = TicTacTec.TA.Library.Core.CdlLadderBottom(0, UBound(range1, 1), open, high, low, close, -10, -10, outInteger)


        Array.Reverse(outInteger)

        Return outInteger

    End Function
    ''' <summary>
    ''' Kicking compares two consecutive bars. Because the feed is reversed, the score for row k
    ''' depends on row k and the row after it in the table.
    ''' </summary>
    Public Function Kicking()

        Dim range1 As System.Array = OHLCDoubleData(Nothing, False)
        Dim open(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            open(i) = range1(i, 0)
        Next

        Dim high(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            high(i) = range1(i, 1)
        Next

        Dim low(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            low(i) = range1(i, 2)
        Next

        Dim close(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            close(i) = range1(i, 3)
        Next

        Array.Reverse(close)
        Array.Reverse(open)
        Array.Reverse(high)
        Array.Reverse(low)

        Dim outInteger(UBound(range1, 1) - TicTacTec.TA.Library.Core.CdlKickingLookback()) As Integer

        Dim retCode As TicTacTec.TA.Library.Core.RetCode
        ' Only the routine differs here; the range and the two -10 literals are handled as in
        ' LongLineCandle.
        retCode = TicTacTec.TA.Library.Core.CdlKicking(0, UBound(range1, 1), open, high, low, close, -10, -10, outInteger)


        Array.Reverse(outInteger)

        Return outInteger

    End Function
    ''' <summary>
    ''' Kicking variant in which the longer of the two bars decides the sign of the score; the data
    ''' flow is identical to Kicking.
    ''' </summary>
    Public Function KickingByLength()

        Dim range1 As System.Array = OHLCDoubleData(Nothing, False)
        Dim open(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            open(i) = range1(i, 0)
        Next

        Dim high(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            high(i) = range1(i, 1)
        Next

        Dim low(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            low(i) = range1(i, 2)
        Next

        Dim close(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            close(i) = range1(i, 3)
        Next

        Array.Reverse(close)
        Array.Reverse(open)
        Array.Reverse(high)
        Array.Reverse(low)

        Dim outInteger(UBound(range1, 1) - TicTacTec.TA.Library.Core.CdlKickingByLengthLookback()) As Integer

        Dim retCode As TicTacTec.TA.Library.Core.RetCode
        retCode = TicTacTec.TA.Library.Core.CdlKickingByLength(0, UBound(range1, 1), open, high, low, close, -10, -10, outInteger)


        Array.Reverse(outInteger)

        Return outInteger

    End Function
    ''' <summary>
    ''' Although the shape test looks at one bar, the routine still needs earlier bars for the body
    ''' and shadow averages it compares against, and the lookback reserves them.
    ''' </summary>
    Public Function InvertedHammer()

        Dim range1 As System.Array = OHLCDoubleData(Nothing, False)
        Dim open(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            open(i) = range1(i, 0)
        Next

        Dim high(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            high(i) = range1(i, 1)
        Next

        Dim low(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            low(i) = range1(i, 2)
        Next

        Dim close(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            close(i) = range1(i, 3)
        Next

        Array.Reverse(close)
        Array.Reverse(open)
        Array.Reverse(high)
        Array.Reverse(low)

        Dim outInteger(UBound(range1, 1) - TicTacTec.TA.Library.Core.CdlInvertedHammerLookback()) As Integer

        Dim retCode As TicTacTec.TA.Library.Core.RetCode
        retCode = TicTacTec.TA.Library.Core.CdlInvertedHammer(0, UBound(range1, 1), open, high, low, close, -10, -10, outInteger)


        Array.Reverse(outInteger)

        Return outInteger

    End Function
    ''' <summary>
    ''' Two-bar pattern: with the reversed feed, the earlier bar of each pair is the later table
    ''' row.
    ''' </summary>
    Public Function InNeckPattern()

        Dim range1 As System.Array = OHLCDoubleData(Nothing, False)
        Dim open(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            open(i) = range1(i, 0)
        Next

        Dim high(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            high(i) = range1(i, 1)
        Next

        Dim low(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            low(i) = range1(i, 2)
        Next

        Dim close(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            close(i) = range1(i, 3)
        Next

        Array.Reverse(close)
        Array.Reverse(open)
        Array.Reverse(high)
        Array.Reverse(low)

        Dim outInteger(UBound(range1, 1) - TicTacTec.TA.Library.Core.CdlInNeckLookback()) As Integer

        Dim retCode As TicTacTec.TA.Library.Core.RetCode
        retCode = TicTacTec.TA.Library.Core.CdlInNeck(0, UBound(range1, 1), open, high, low, close, -10, -10, outInteger)


        Array.Reverse(outInteger)

        Return outInteger

    End Function
    ''' <summary>
    ''' Three-bar pattern, so a nonzero score at row k reflects rows k through k+2 of the table, as
    ''' the reversed scan sees them.
    ''' </summary>
    Public Function IdenticalThreeCrows()

        Dim range1 As System.Array = OHLCDoubleData(Nothing, False)
        Dim open(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            open(i) = range1(i, 0)
        Next

        Dim high(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            high(i) = range1(i, 1)
        Next

        Dim low(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            low(i) = range1(i, 2)
        Next

        Dim close(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            close(i) = range1(i, 3)
        Next

        Array.Reverse(close)
        Array.Reverse(open)
        Array.Reverse(high)
        Array.Reverse(low)

        Dim outInteger(UBound(range1, 1) - TicTacTec.TA.Library.Core.CdlIdentical3CrowsLookback()) As Integer

        Dim retCode As TicTacTec.TA.Library.Core.RetCode
        retCode = TicTacTec.TA.Library.Core.CdlIdentical3Crows(0, UBound(range1, 1), open, high, low, close, -10, -10, outInteger)


        Array.Reverse(outInteger)

        Return outInteger

    End Function
    ''' <summary>
    ''' The output size uses the homing pigeon routine's own lookback, so it must stay paired with
    ''' the call below if either is changed.
    ''' </summary>
    Public Function HomingPigieon()

        Dim range1 As System.Array = OHLCDoubleData(Nothing, False)
        Dim open(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            open(i) = range1(i, 0)
        Next

        Dim high(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            high(i) = range1(i, 1)
        Next

        Dim low(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            low(i) = range1(i, 2)
        Next

        Dim close(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            close(i) = range1(i, 3)
        Next

        Array.Reverse(close)
        Array.Reverse(open)
        Array.Reverse(high)
        Array.Reverse(low)

        Dim outInteger(UBound(range1, 1) - TicTacTec.TA.Library.Core.CdlHomingPigeonLookback()) As Integer

        Dim retCode As TicTacTec.TA.Library.Core.RetCode
        retCode = TicTacTec.TA.Library.Core.CdlHomingPigeon(0, UBound(range1, 1), open, high, low, close, -10, -10, outInteger)


        Array.Reverse(outInteger)

        Return outInteger

    End Function
    ''' <summary>
    ''' Hikkake variant; like Hikkake, its scores can be ±200 when a later bar confirms the pattern,
    ''' so callers should not expect only ±100.
    ''' </summary>
    Public Function HikakeMod()

        Dim range1 As System.Array = OHLCDoubleData(Nothing, False)
        Dim open(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            open(i) = range1(i, 0)
        Next

        Dim high(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            high(i) = range1(i, 1)
        Next

        Dim low(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            low(i) = range1(i, 2)
        Next

        Dim close(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            close(i) = range1(i, 3)
        Next

        Array.Reverse(close)
        Array.Reverse(open)
        Array.Reverse(high)
        Array.Reverse(low)

        Dim outInteger(UBound(range1, 1) - TicTacTec.TA.Library.Core.CdlHikkakeModLookback()) As Integer

        Dim retCode As TicTacTec.TA.Library.Core.RetCode
        retCode = TicTacTec.TA.Library.Core.CdlHikkakeMod(0, UBound(range1, 1), open, high, low, close, -10, -10, outInteger)


        Array.Reverse(outInteger)

        Return outInteger

    End Function
    ''' <summary>
    ''' Hikkake looks across several bars and can report a confirmation after the pattern bar, so
    ''' nonzero values may appear on rows other than the one where the pattern formed.
    ''' </summary>
    Public Function Hikake()

        Dim range1 As System.Array = OHLCDoubleData(Nothing, False)
        Dim open(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            open(i) = range1(i, 0)
        Next

        Dim high(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            high(i) = range1(i, 1)
        Next

        Dim low(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            low(i) = range1(i, 2)
        Next

        Dim close(range1.GetUpperBound(0)) As Double

        For i = 0 To UBound(range1, 1)
            close(i) = range1(i, 3)
        Next

        Array.Reverse(close)
        Array.Reverse(open)
        Array.Reverse(high)
        Array.Reverse(low)

        Dim outInteger(UBound(range1, 1) - TicTacTec.TA.Library.Core.CdlHikkakeLookback()) As Integer

        Dim retCode As TicTacTec.TA.Library.Core.RetCode
        ' Same argument layout as every other call in this class: the full range from 0 to UBound,
        ' with the two -10 literals taking the begin index and element count.
        retCode = TicTacTec.TA.Library.Core.CdlHikkake(0, UBound(range1, 1), open, high, low, close, -10, -10, outInteger)


        ' The final flip restores table order so element k aligns with row k, matching what every
        ' other function in this class returns.
        Array.Reverse(outInteger)

        Return outInteger

    End Function

End Class
