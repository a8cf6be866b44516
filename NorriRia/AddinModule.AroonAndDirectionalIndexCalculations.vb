Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

#Region "Technical Analysis Addin"


    ''' <summary>
    ''' Runs TA-Lib's directional movement over every selected row and returns the values newest
    ''' first. The period is 14 unless the setting asks for a prompt.
    ''' </summary>
    Public Function DirectionalMovementIndex() As Object

        Dim DateArray, HighArray, LowArray, CloseArray As Array
        Dim highval() As Double
        Dim lowval() As Double
        Dim closeval() As Double
        Dim openval() As Double
        Dim i As Integer

        ' GetUpperBound(0) and UBound both give the last row index here, so each series gets
        ' exactly one element per selected row.
        DateArray = OHLCDoubleData()


        ReDim highval(DateArray.GetUpperBound(0))
        For i = 0 To UBound(DateArray)
            highval(i) = DateArray(i, 0)
        Next i

        ReDim lowval(DateArray.GetUpperBound(0))
        For i = 0 To UBound(DateArray)
            lowval(i) = DateArray(i, 1)
        Next i

        ReDim closeval(DateArray.GetUpperBound(0))
        For i = 0 To UBound(DateArray)
            closeval(i) = DateArray(i, 2)
        Next i

        ReDim openval(DateArray.GetUpperBound(0))
        For i = 0 To UBound(DateArray)
            openval(i) = DateArray(i, 3)
        Next i

        Array.Reverse(openval) 'rever since we want the recent at the end
        Array.Reverse(highval) 'rever since we want the recent at the end
        Array.Reverse(lowval) 'rever since we want the recent at the end
        Array.Reverse(closeval) 'rever since we want the recent at the end


        Dim volval As Array
        Dim volArr() As Double


        volval = VolumeDoubleData()
        ReDim volArr(volval.GetUpperBound(0))

        For i = 0 To UBound(volval)
            volArr(i) = volval(i, 0)
        Next i

        Array.Reverse(volArr) 'rever since we want the recent at the end

        Dim ans As Integer
        Dim FinalArr() As Double
        Dim val As Integer
        Dim ret As TicTacTec.TA.Library.Core.RetCode


        If My.Settings.UseDefaultValuesforTech = True Then
            ans = 14
        Else
            ' The reply is converted to Integer implicitly. Text that is not a whole number raises
            ' a conversion error here, before anything reaches TA-Lib.
            ans = InputBox("Time Period", , 14)
        End If

        ' TA-Lib produces no value for the first lookback rows, so the output bound is the last
        ' row index minus the lookback. For example, 30 rows with a lookback of 14 give a bound of
        ' 15, which is 16 values. With exactly lookback rows the bound is -1 and the array is
        ' empty. With fewer rows the bound drops below -1 and ReDim throws.
        ReDim FinalArr(UBound(DateArray) - TicTacTec.TA.Library.Core.DxLookback(ans))
        ' Start 0 and end UBound cover every row. Output index 0 lines up with input index
        ' lookback in oldest-first order.
        ret = TicTacTec.TA.Library.Core.Dx(0, UBound(DateArray), lowval, closeval, openval, ans, val, val, FinalArr)
        If ret <> TicTacTec.TA.Library.Core.RetCode.Success Then
            Throw New ArgumentException("Time Period: " & ret.ToString())
        End If
        ' This puts the newest value first again, matching the selection. The rows lost to the
        ' lookback now sit at the end, so the result is shorter than the block.
        Array.Reverse(FinalArr)

        Return FinalArr

    End Function

    ''' <summary>
    ''' With calling_from_function True, the given range and Period are used as they are, with no
    ''' prompt and no settings lookup. Otherwise the current selection is read and the period is the
    ''' default or the prompted value.
    ''' </summary>
    Public Function CommodityChannelIndex(Optional selected_range As Object = Nothing,
                                          Optional Period As Integer = 14,
                                          Optional calling_from_function As Boolean = False) As Object
        Dim DateArray As Object
        Dim HighArray, LowArray, CloseArray As Array
        Dim highval() As Double
        Dim lowval() As Double
        Dim closeval() As Double
        Dim openval() As Double
        Dim i As Integer

        If calling_from_function = True Then
            DateArray = OHLCDoubleData(selected_range, calling_from_function)
        Else
            DateArray = OHLCDoubleData()
        End If

        ReDim highval(DateArray.GetUpperBound(0))
        For i = 0 To UBound(DateArray)
            highval(i) = DateArray(i, 0)
        Next i

        ReDim lowval(DateArray.GetUpperBound(0))
        For i = 0 To UBound(DateArray)
            lowval(i) = DateArray(i, 1)
        Next i

        ReDim closeval(DateArray.GetUpperBound(0))
        For i = 0 To UBound(DateArray)
            closeval(i) = DateArray(i, 2)
        Next i

        ReDim openval(DateArray.GetUpperBound(0))
        For i = 0 To UBound(DateArray)
            openval(i) = DateArray(i, 3)
        Next i

        Array.Reverse(openval) 'rever since we want the recent at the end
        Array.Reverse(highval) 'rever since we want the recent at the end
        Array.Reverse(lowval) 'rever since we want the recent at the end
        Array.Reverse(closeval) 'rever since we want the recent at the end


        Dim ans As Integer
        Dim FinalArr() As Double
        Dim val As Integer
        Dim ret As TicTacTec.TA.Library.Core.RetCode

        If calling_from_function = True Then
            ans = Period
        Else
            If My.Settings.UseDefaultValuesforTech = True Then
                ans = 14
            Else
                ans = InputBox("Time Period", , 14)
            End If

        End If
        ' The sizing rule is the same as in DirectionalMovementIndex. CciLookback must get the
        ' same period that is passed to Cci, or the array size will not match the values written.
        ReDim FinalArr(UBound(DateArray) - TicTacTec.TA.Library.Core.CciLookback(ans))
        ret = TicTacTec.TA.Library.Core.Cci(0, UBound(DateArray), lowval, closeval, openval, ans, val, val, FinalArr)
        If ret <> TicTacTec.TA.Library.Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & ret.ToString())
        Array.Reverse(FinalArr)

        Return FinalArr

    End Function

    ''' <summary>
    ''' Balance of power has no period, so nothing is prompted and BopLookback takes no argument.
    ''' </summary>
    Public Function BalanceOfPower() As Object

        Dim DateArray, OpenArray, HighArray, LowArray, CloseArray, VolumeArray As Array
        Dim openval() As Double
        Dim highval() As Double
        Dim lowval() As Double
        Dim closeval() As Double
        Dim volval As Array
        Dim volArr() As Double


        Dim ret As TicTacTec.TA.Library.Core.RetCode
        Dim outArr() As Double
        Dim vStart As Integer, vEnd As Integer
        Dim i As Integer

        DateArray = OHLCDoubleData()

        'convert to double array
        ReDim openval(DateArray.GetUpperBound(0))

        For i = 0 To UBound(DateArray)
            openval(i) = DateArray(i, 0)
        Next i

        ReDim highval(DateArray.GetUpperBound(0))
        For i = 0 To UBound(DateArray)
            highval(i) = DateArray(i, 1)
        Next i
        ReDim lowval(DateArray.GetUpperBound(0))
        For i = 0 To UBound(DateArray)
            lowval(i) = DateArray(i, 2)
        Next i
        ReDim closeval(DateArray.GetUpperBound(0))
        For i = 0 To UBound(DateArray)
            closeval(i) = DateArray(i, 3)
        Next i

        Array.Reverse(closeval) 'rever since we want the recent at the end
        Array.Reverse(openval) 'rever since we want the recent at the end
        Array.Reverse(highval) 'rever since we want the recent at the end
        Array.Reverse(lowval) 'rever since we want the recent at the end

        volval = VolumeDoubleData()
        ReDim volArr(volval.GetUpperBound(0))

        For i = 0 To UBound(volval)
            volArr(i) = volval(i, 0)
        Next i

        Array.Reverse(volArr) 'rever since we want the recent at the end


        ReDim outArr(UBound(DateArray) - TicTacTec.TA.Library.Core.BopLookback())

        ' vStart and vEnd receive TA-Lib's begin index and element count; outArr is sized
        ' beforehand and does not depend on them.
        ret = TicTacTec.TA.Library.Core.Bop(0, UBound(DateArray), openval, highval, lowval, closeval, vStart, vEnd, outArr)
        Array.Reverse(outArr)

        Return outArr

    End Function

    ''' <summary>
    ''' Returns a two-column block: column 0 holds the down line and column 1 the up line, both
    ''' newest first.
    ''' </summary>
    Public Function Aaroon() As Object

        Dim DateArray, OpenArray, HighArray, LowArray, CloseArray, VolumeArray As Array
        Dim highval() As Double
        Dim lowval() As Double
        Dim closeval() As Double
        Dim openval() As Double
        Dim volval As Array
        Dim volArr() As Double


        Dim ret As TicTacTec.TA.Library.Core.RetCode
        Dim outUpArr() As Double
        Dim outDownArr() As Double
        Dim vStart As Integer, vEnd As Integer
        Dim i As Integer

        DateArray = OHLCDoubleData()


        ReDim highval(DateArray.GetUpperBound(0))

        For i = 0 To UBound(DateArray)
            highval(i) = DateArray(i, 0)
        Next i

        ReDim lowval(DateArray.GetUpperBound(0))
        For i = 0 To UBound(DateArray)
            lowval(i) = DateArray(i, 1)
        Next i
        ReDim closeval(DateArray.GetUpperBound(0))
        For i = 0 To UBound(DateArray)
            closeval(i) = DateArray(i, 2)
        Next i

        ReDim openval(DateArray.GetUpperBound(0))
        For i = 0 To UBound(DateArray)
            openval(i) = DateArray(i, 3)
        Next i
        Array.Reverse(openval) 'rever since we want the recent at the end
        Array.Reverse(highval) 'rever since we want the recent at the end
        Array.Reverse(lowval) 'rever since we want the recent at the end
        Array.Reverse(closeval) 'rever since we want the recent at the end

        volval = VolumeDoubleData()
        ReDim volArr(volval.GetUpperBound(0))

        For i = 0 To UBound(volval)
            volArr(i) = volval(i, 0)
        Next i

        Array.Reverse(volArr) 'rever since we want the recent at the end

        Dim ans As Integer

        If My.Settings.UseDefaultValuesforTech = True Then
            ans = 14
        Else
            ans = InputBox("Time Period", , 14)
        End If

        ' Both lines share one lookback, so the two arrays are the same length and every cell of
        ' the combined block is filled.
        ReDim outDownArr(UBound(DateArray) - TicTacTec.TA.Library.Core.AroonLookback(ans))
        ReDim outUpArr(UBound(DateArray) - TicTacTec.TA.Library.Core.AroonLookback(ans))

        ret = TicTacTec.TA.Library.Core.Aroon(0, UBound(DateArray), lowval, closeval, ans, vStart, vEnd, outDownArr, outUpArr)
        If ret <> TicTacTec.TA.Library.Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & ret.ToString())
        ' Both lines are reversed the same way, so each row of the combined block still refers to
        ' one date.
        Array.Reverse(outDownArr)
        Array.Reverse(outUpArr)


        Return Combine2Arrays(outDownArr, outUpArr)

    End Function

    ''' <summary>
    ''' Returns one column, newest first, sized by AroonOscLookback for the chosen period.
    ''' </summary>
    Public Function AaroonOcillator() As Object

        Dim DateArray, OpenArray, HighArray, LowArray, CloseArray, VolumeArray As Array
        Dim highval() As Double
        Dim lowval() As Double
        Dim closeval() As Double
        Dim openval() As Double

        Dim volval As Array
        Dim volArr() As Double


        Dim ret As TicTacTec.TA.Library.Core.RetCode
        Dim outArr() As Double
        Dim vStart As Integer, vEnd As Integer
        Dim i As Integer

        DateArray = OHLCDoubleData()


        ReDim highval(DateArray.GetUpperBound(0))

        For i = 0 To UBound(DateArray)
            highval(i) = DateArray(i, 0)
        Next i

        ReDim lowval(DateArray.GetUpperBound(0))
        For i = 0 To UBound(DateArray)
            lowval(i) = DateArray(i, 1)
        Next i
        ReDim closeval(DateArray.GetUpperBound(0))
        For i = 0 To UBound(DateArray)
            closeval(i) = DateArray(i, 2)
        Next i

        ReDim openval(DateArray.GetUpperBound(0))
        For i = 0 To UBound(DateArray)
            openval(i) = DateArray(i, 3)
        Next i
        Array.Reverse(openval) 'rever since we want the recent at the end
        Array.Reverse(highval) 'rever since we want the recent at the end
        Array.Reverse(lowval) 'rever since we want the recent at the end
        Array.Reverse(closeval) 'rever since we want the recent at the end

        volval = VolumeDoubleData()
        ReDim volArr(volval.GetUpperBound(0))

        For i = 0 To UBound(volval)
            volArr(i) = volval(i, 0)
        Next i

        Array.Reverse(volArr) 'rever since we want the recent at the end
        Dim ans As Integer

        If My.Settings.UseDefaultValuesforTech = True Then
            ans = 14
        Else
            ans = InputBox("Time Period", , 14)
        End If

        ReDim outArr(UBound(DateArray) - TicTacTec.TA.Library.Core.AroonOscLookback(ans))
        ret = TicTacTec.TA.Library.Core.AroonOsc(0, UBound(DateArray), lowval, closeval, ans, vStart, vEnd, outArr)
        If ret <> TicTacTec.TA.Library.Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & ret.ToString())
        Array.Reverse(outArr)

        AaroonOcillator = outArr

    End Function
    ''' <summary>
    ''' Builds a three-column grid with one row per element of array1. array2 and array3 must not be
    ''' longer than array1, or the index runs out of range. Shorter ones leave zeros in their
    ''' trailing rows.
    ''' </summary>
    Function Combine3Arrays(array1 As Array, array2 As Array, array3 As Array) As Array

        Dim out2d(UBound(array1), 2) As Double
        For i = 0 To UBound(array1)
            out2d(i, 0) = array1(i)
        Next i
        For i = 0 To UBound(array2)
            out2d(i, 1) = array2(i)
        Next i
        For i = 0 To UBound(array3)
            out2d(i, 2) = array3(i)
        Next i
        Return out2d

    End Function
    ''' <summary>
    ''' The rows follow the length of array1. A longer array2 throws an index error, and a shorter
    ''' one leaves zeros at the bottom of column 1.
    ''' </summary>
    Function Combine2Arrays(array1 As Array, array2 As Array) As Array

        Dim out2d(UBound(array1), 1) As Double
        For i = 0 To UBound(array1)
            out2d(i, 0) = array1(i)
        Next i
        For i = 0 To UBound(array2)
            out2d(i, 1) = array2(i)
        Next i

        Return out2d

    End Function

    ''' <summary>
    ''' Uses two periods with a simple moving average, fast 12 and slow 26 by default. Both prompts
    ''' must return whole numbers, as with the single-period indicators.
    ''' </summary>
    Public Function AbsolutePriceOcillator() As Object

        Dim DateArray, OpenArray, HighArray, LowArray, CloseArray, VolumeArray As Array
        Dim highval() As Double
        Dim lowval() As Double
        Dim closeval() As Double
        Dim openval() As Double

        Dim volval As Array
        Dim volArr() As Double


        Dim ret As TicTacTec.TA.Library.Core.RetCode
        Dim outArr() As Double
        Dim vStart As Integer, vEnd As Integer
        Dim i As Integer

        DateArray = OHLCDoubleData()
        'convert to double array

        ReDim highval(DateArray.GetUpperBound(0))

        For i = 0 To UBound(DateArray)
            highval(i) = DateArray(i, 0)
        Next i

        ReDim lowval(DateArray.GetUpperBound(0))
        For i = 0 To UBound(DateArray)
            lowval(i) = DateArray(i, 1)
        Next i
        ReDim closeval(DateArray.GetUpperBound(0))
        For i = 0 To UBound(DateArray)
            closeval(i) = DateArray(i, 2)
        Next i

        ReDim openval(DateArray.GetUpperBound(0))
        For i = 0 To UBound(DateArray)
            openval(i) = DateArray(i, 3)
        Next i
        Array.Reverse(openval) 'rever since we want the recent at the end
        Array.Reverse(highval) 'rever since we want the recent at the end
        Array.Reverse(lowval) 'rever since we want the recent at the end
        Array.Reverse(closeval) 'rever since we want the recent at the end


        volval = VolumeDoubleData()
        ReDim volArr(volval.GetUpperBound(0))

        For i = 0 To UBound(volval)
            volArr(i) = volval(i, 0)
        Next i

        Array.Reverse(volArr) 'rever since we want the recent at the end
        Dim ans, ans2 As Integer


        If My.Settings.UseDefaultValuesforTech = True Then
            ans = 12
            ans2 = 26
        Else
            ans = InputBox("Fast Period", , 12)
            ans2 = InputBox("Slow period", , 26)
        End If

        ' This lookback depends on both periods and on the moving average type. The MAType here
        ' must match the one passed to Apo, or the array size and the number of values written
        ' will disagree.
        ReDim outArr(UBound(DateArray) - TicTacTec.TA.Library.Core.ApoLookback(ans, ans2, TicTacTec.TA.Library.Core.MAType.Sma))

        ret = TicTacTec.TA.Library.Core.Apo(0, UBound(DateArray), openval, ans, ans2, TicTacTec.TA.Library.Core.MAType.Sma, vStart, vEnd, outArr)
        If ret <> TicTacTec.TA.Library.Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & ret.ToString())
        Array.Reverse(outArr)
        AbsolutePriceOcillator = outArr

    End Function
    ''' <summary>
    ''' Average directional movement rating with a default period of 14. The output is sized from
    ''' AdxrLookback for the chosen period, so blocks shorter than that lookback yield an empty
    ''' result or an error, as described for DirectionalMovementIndex.
    ''' </summary>
    Public Function AverageDirectionalMovementRating() As Object

        Dim DateArray, OpenArray, HighArray, LowArray, CloseArray, VolumeArray As Array
        Dim highval() As Double
        Dim lowval() As Double
        Dim closeval() As Double
        Dim openval() As Double

        Dim volval As Array
        Dim volArr() As Double

        Dim ret As TicTacTec.TA.Library.Core.RetCode
        Dim outArr() As Double
        Dim vStart As Integer, vEnd As Integer
        Dim i As Integer

        DateArray = OHLCDoubleData()
        'convert to double array

        ReDim highval(DateArray.GetUpperBound(0))

        For i = 0 To UBound(DateArray)
            highval(i) = DateArray(i, 0)
        Next i

        ReDim lowval(DateArray.GetUpperBound(0))
        For i = 0 To UBound(DateArray)
            lowval(i) = DateArray(i, 1)
        Next i
        ReDim closeval(DateArray.GetUpperBound(0))
        For i = 0 To UBound(DateArray)
            closeval(i) = DateArray(i, 2)
        Next i

        ReDim openval(DateArray.GetUpperBound(0))
        For i = 0 To UBound(DateArray)
            openval(i) = DateArray(i, 3)
        Next i
        Array.Reverse(openval) 'rever since we want the recent at the end
        Array.Reverse(highval) 'rever since we want the recent at the end
        Array.Reverse(lowval) 'rever since we want the recent at the end
        Array.Reverse(closeval) 'rever since we want the recent at the end

        volval = VolumeDoubleData()
        ReDim volArr(volval.GetUpperBound(0))

        For i = 0 To UBound(volval)
            volArr(i) = volval(i, 0)
        Next i

        Array.Reverse(volArr) 'rever since we want the recent at the end

        Dim ans As Integer
        If My.Settings.UseDefaultValuesforTech = True Then
            ans = 14
        Else
            ans = InputBox("Time Period", , 14)
        End If

        ReDim outArr(UBound(DateArray) - TicTacTec.TA.Library.Core.AdxrLookback(ans))

        ret = TicTacTec.TA.Library.Core.Adxr(0, UBound(DateArray), lowval, closeval, openval, ans, vStart, vEnd, outArr)
        If ret <> TicTacTec.TA.Library.Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & ret.ToString())
        Array.Reverse(outArr)
        AverageDirectionalMovementRating = outArr

    End Function

#End Region


End Class
