' Builds a candlestick pattern report on a worksheet from a user-selected Open, High, Low, Close
' range. PatternReport asks for the price range and then for a single result cell, checks each one
' and saves their addresses and sheet names to My.Settings. It then writes a seven-column header
' row and calls PlacePatternResult once per pattern. Finally it finds the table by walking the
' filled cells from the anchor and styles it with number formats, data bars, borders and header
' colours. The anchor cell holds a temporary title until the table has been located.
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Core
Imports AddinExpress.XL
Imports System.Data.Odbc
Imports AddinExpress.MSO
Imports AddinExpress.RTD
Imports System.Data.OleDb
Imports LogicNP.CryptoLicensing

Imports Microsoft.VisualBasic.FileIO


Imports Microsoft.Office.Interop
Imports System.Runtime.Caching
Imports NorriRia.Utilities

Imports System.Web
Imports Newtonsoft.Json

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Runs the whole report in one pass: two prompts, then headers, then one PlacePatternResult
    ''' call per pattern, then formatting. Any early Exit Sub leaves the sheet untouched apart from
    ''' settings already saved.
    ''' </summary>
    Sub PatternReport()

        SetupEnvForMulti()

        Dim oOHLCRange As Excel.Range
        Try
            ' The last argument, Type 8, makes Excel return a Range. Cancelling returns False
            ' instead, so the assignment throws and the Catch ends the command quietly.
            oOHLCRange = ExcelApp.InputBox("Select values. Open, High, Low, Close in the same sequence.", "NorriRia", , , , , , 8)
        Catch ex As Exception
            Exit Sub
        End Try
        ' Nothing is saved until the selection passes InputCheckOHLC, so a rejected range leaves
        ' the stored settings as they were.
        If InputCheckOHLC(oOHLCRange) = False Then Exit Sub
        ' The address is stored without a sheet qualifier, and the sheet name is stored separately
        ' so the two can be recombined later.
        My.Settings.OHLCDataRange = oOHLCRange.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)
        My.Settings.DataSheetName = oOHLCRange.Parent.name
        My.Settings.Save()

        Dim oResultCell As Excel.Range
        Try
            ' Uses the same Type 8 prompt as above, so Cancel also leads to the Exit Sub in the
            ' Catch.
            oResultCell = ExcelApp.InputBox("Select only one cell for results.", "NorriRia", , , , , , 8)
        Catch ex As Exception
            Exit Sub
        End Try
        If InputCheckResultCells(oResultCell) = False Then Exit Sub

        ' Every later write goes through ExcelApp.Sheets(ResultCellSheet), which looks the sheet
        ' up by name in the active workbook, so this name must match the sheet of oResultCell.
        My.Settings.ResultCellSheet = oResultCell.Parent.Name
        My.Settings.Save()


        ' The title is written before the row search below so that the upward search finds at
        ' least the anchor cell. It is cleared again at the end, after the table range has been
        ' located.
        oResultCell.Value = "Pattern Report"
        Dim rc As Integer
        ' Jumps up from row 65536 in the anchor's column to the last filled cell and takes the row
        ' below it. For example, an anchor at B5 with nothing below gives End(xlUp) = row 5 and rc
        ' = 6. If cells below the anchor are already filled, the header goes beneath them instead.
        rc = ExcelApp.Sheets(My.Settings.ResultCellSheet).Cells(65536, oResultCell.Column).End(Excel.XlDirection.xlUp).row + 1

        ' Seven header labels go across from the anchor column, giving columns 1 to 7 of the table
        ' that the formatting code addresses by index.
        ExcelApp.Sheets(My.Settings.ResultCellSheet).Cells(rc, oResultCell.Column).Value = "Pattern Name"
        ExcelApp.Sheets(My.Settings.ResultCellSheet).Cells(rc, oResultCell.Column + 1).Value = "Pattern Frequency"
        ExcelApp.Sheets(My.Settings.ResultCellSheet).Cells(rc, oResultCell.Column + 2).Value = "Pattern Frequency %"
        ExcelApp.Sheets(My.Settings.ResultCellSheet).Cells(rc, oResultCell.Column + 3).Value = "Periods Price Increased"
        ExcelApp.Sheets(My.Settings.ResultCellSheet).Cells(rc, oResultCell.Column + 4).Value = "Increase %"
        ExcelApp.Sheets(My.Settings.ResultCellSheet).Cells(rc, oResultCell.Column + 5).Value = "Periods Price Decreased"
        ExcelApp.Sheets(My.Settings.ResultCellSheet).Cells(rc, oResultCell.Column + 6).Value = "Decrease %"

        ' FormatTitleCell is applied to each of the seven cells in row rc + 1, the row just under
        ' the header labels.
        FormatTitleCell(ExcelApp.Sheets(My.Settings.ResultCellSheet).Cells(rc + 1, oResultCell.Column))
        FormatTitleCell(ExcelApp.Sheets(My.Settings.ResultCellSheet).Cells(rc + 1, oResultCell.Column + 1))
        FormatTitleCell(ExcelApp.Sheets(My.Settings.ResultCellSheet).Cells(rc + 1, oResultCell.Column + 2))
        FormatTitleCell(ExcelApp.Sheets(My.Settings.ResultCellSheet).Cells(rc + 1, oResultCell.Column + 3))
        FormatTitleCell(ExcelApp.Sheets(My.Settings.ResultCellSheet).Cells(rc + 1, oResultCell.Column + 4))
        FormatTitleCell(ExcelApp.Sheets(My.Settings.ResultCellSheet).Cells(rc + 1, oResultCell.Column + 5))
        FormatTitleCell(ExcelApp.Sheets(My.Settings.ResultCellSheet).Cells(rc + 1, oResultCell.Column + 6))


        ' Each call gets the anchor cell, a pattern value and its display label. The calls run in
        ' this order, one per pattern, so adding a pattern means adding one line here.
        PlacePatternResult(oResultCell, TwoCrows, "Two Crows")
        PlacePatternResult(oResultCell, ThreeInsideUpDown, "Three Inside Up/Down")
        PlacePatternResult(oResultCell, ThreeLineStrike, "Three-Line Strike ")
        PlacePatternResult(oResultCell, ThreeOutsideUpDown, "Three Outside Up/Down")
        PlacePatternResult(oResultCell, AbondonedBaby, "Abandoned Baby")
        PlacePatternResult(oResultCell, AdvancedBlock, "Advance Block")
        PlacePatternResult(oResultCell, BetHold, "Belt-hold")
        PlacePatternResult(oResultCell, ClosingMarubozu, "Closing Marubozu")
        PlacePatternResult(oResultCell, ConcealingBabySwallow, "Concealing Baby Swallow")
        PlacePatternResult(oResultCell, CounterAttack, "Counterattack")
        PlacePatternResult(oResultCell, DarkCloudColor, "Dark Cloud Cover")
        PlacePatternResult(oResultCell, Doji, "Doji")
        PlacePatternResult(oResultCell, DojiStar, "Doji Star")
        PlacePatternResult(oResultCell, DragonFlyDoji, "Dragonfly Doji")
        PlacePatternResult(oResultCell, EngulfingPattern, "Engulfing Pattern")
        PlacePatternResult(oResultCell, EveningDojiStar, "Evening Doji Star")
        PlacePatternResult(oResultCell, EveningStar, "Evening Star")
        PlacePatternResult(oResultCell, UpSideLine, "Up/Down-gap side-by-side white lines")
        PlacePatternResult(oResultCell, GraveStoneDoji, "Gravestone Doji")
        PlacePatternResult(oResultCell, Hammer, "Hammer")
        PlacePatternResult(oResultCell, HangingMan, "Hanging Man")
        PlacePatternResult(oResultCell, HaramiPattern, "Harami Pattern")
        PlacePatternResult(oResultCell, HaramiCross, "Harami Cross Pattern")
        PlacePatternResult(oResultCell, HighWave, "High-Wave Candle")
        PlacePatternResult(oResultCell, Hikake, "Hikkake Pattern")
        PlacePatternResult(oResultCell, HikakeMod, "Modified Hikkake Pattern")
        PlacePatternResult(oResultCell, HomingPigieon, "Homing Pigeon")
        PlacePatternResult(oResultCell, IdenticalThreeCrows, "Identical Three Crows")
        PlacePatternResult(oResultCell, InNeckPattern, "In-Neck Pattern")
        PlacePatternResult(oResultCell, InvertedHammer, "Inverted Hammer")
        PlacePatternResult(oResultCell, Kicking, "Kicking")
        PlacePatternResult(oResultCell, KickingByLength, "Kicking - bull/bear")
        PlacePatternResult(oResultCell, LadderBottom, "Ladder Bottom")
        PlacePatternResult(oResultCell, LongLeggedDoji, "Long Legged Doji")
        PlacePatternResult(oResultCell, LongLineCandle, "Long Line Candle")
        PlacePatternResult(oResultCell, Marubozu, "Marubozu")
        PlacePatternResult(oResultCell, MatchingLow, "Matching Low")
        PlacePatternResult(oResultCell, MatHold, "Mat Hold")
        PlacePatternResult(oResultCell, MorningDojiStar, "Morning Doji Star")
        PlacePatternResult(oResultCell, MorningStar, "Morning Star")
        PlacePatternResult(oResultCell, OnNeckPattern, "On-Neck Pattern")
        PlacePatternResult(oResultCell, Piercing, "Piercing Pattern")
        PlacePatternResult(oResultCell, Rickshaw, "Rickshaw Man")
        PlacePatternResult(oResultCell, risefall3, "Rising/Falling Three Methods")
        PlacePatternResult(oResultCell, SeparatingLines, "Separating Lines")
        PlacePatternResult(oResultCell, ShootingStar, "Shooting Star")
        PlacePatternResult(oResultCell, ShortLineCandle, "Short Line Candle")
        PlacePatternResult(oResultCell, SpinningTop, "Spinning Top")
        PlacePatternResult(oResultCell, StalledPattern, "Stalled Pattern")
        PlacePatternResult(oResultCell, StickSandwitch, "Stick Sandwich")
        PlacePatternResult(oResultCell, Takuri, "Takuri (Dragonfly Doji long lower shadow)")
        PlacePatternResult(oResultCell, TakuriGap, "Tasuki Gap")
        PlacePatternResult(oResultCell, Thursting, "Thrusting Pattern")
        PlacePatternResult(oResultCell, Tristar, "Tristar Pattern")
        PlacePatternResult(oResultCell, Unique3River, "Unique 3 River")
        PlacePatternResult(oResultCell, UpsideGap2Crows, "Upside Gap Two Crows")
        PlacePatternResult(oResultCell, UpsideDownGap, "Upside/Downside Gap Three Methods")


        Dim oTableRange As Excel.Range
        ' End(xlDown) from the anchor stops at the last cell of the unbroken filled run below it,
        ' and End(xlToRight) from there goes to the last filled column of that row. The range
        ' therefore runs from the header row to that corner and only covers the whole table while
        ' the block has no empty cells.
        oTableRange = ExcelApp.Range(oResultCell.Offset(1, 0), oResultCell.End(Excel.XlDirection.xlDown).End(Excel.XlDirection.xlToRight))


        ' Columns 3, 5 and 7 are Frequency %, Increase % and Decrease %. They are shown as
        ' percentages with two decimals, so a stored 0.125 displays as 12.50%.
        oTableRange.Columns.Item(3).NumberFormat = "0.00%"
        oTableRange.Columns.Item(5).NumberFormat = "0.00%"
        oTableRange.Columns.Item(7).NumberFormat = "0.00%"
        oTableRange.Columns.Item(1).NumberFormat = "General"
        ' Old conditional formats are removed first so a rerun does not pile up data bars. This
        ' also ensures that the FormatConditions(1) used in the loop refers to the bar just added.
        oTableRange.FormatConditions.Delete()
        ' The header row is re-aligned further down.
        oTableRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        ' AutoFit sizes the name column to its text. The fixed widths set later override this for
        ' columns 2 to 7.
        oTableRange.Columns.AutoFit()


        Dim i As Integer
        Try
            i = 1
            ' i runs from 1 to 6 and targets table column i + 1, so columns 2 to 7 get data bars.
            ' They are handled in pairs (count and percent) for frequency, increase and decrease,
            ' and each pair uses its own bar colour.
            Do While i <= 6
                If i = 1 Or i = 2 Then
                    With oTableRange.Columns(i + 1)
                        .FormatConditions.AddDatabar()
                        ' FormatConditions.Count points to the condition just added, because
                        ' AddDatabar appends to the end of the collection.
                        With .FormatConditions(.FormatConditions.Count)
                            .ShowValue = True
                        End With
                        ' SetFirstPriority moves the new bar to index 1, which is why the
                        ' following With block can address it as FormatConditions(1).
                        .FormatConditions(.FormatConditions.Count).SetFirstPriority()
                    End With
                    ' Sets the fill, border and axis colours of the bar. Negative values use a
                    ' separate colour and border, and Direction xlContext follows the cell's
                    ' reading order.
                    With oTableRange.Columns(i + 1).FormatConditions(1)
                        With .BarColor
                            .Color = 2668287
                            .TintAndShade = 0
                        End With
                        .BarFillType = 1
                        .Direction = Excel.Constants.xlContext
                        With .NegativeBarFormat
                            .ColorType = 0
                        End With
                        .BarBorder.Type = 1
                        .NegativeBarFormat.BorderColorType = 0
                        With .BarBorder.Color
                            .Color = 2668287
                            .TintAndShade = 0
                        End With
                        .AxisPosition = 0
                        With .AxisColor
                            .Color = 0
                            .TintAndShade = 0
                        End With
                        With .NegativeBarFormat
                            .Color.Color = 255
                            .Color.TintAndShade = 0
                        End With
                        With .NegativeBarFormat
                            .BorderColor.Color = 255
                            .BorderColor.TintAndShade = 0
                        End With
                    End With
                End If
                ' Same settings as the block above with a different bar colour, applied to the
                ' Periods Price Increased and Increase % columns.
                If i = 3 Or i = 4 Then
                    With oTableRange.Columns(i + 1)
                        .FormatConditions.AddDatabar()
                        With .FormatConditions(.FormatConditions.Count)
                            .ShowValue = True
                        End With
                        .FormatConditions(.FormatConditions.Count).SetFirstPriority()
                    End With
                    With oTableRange.Columns(i + 1).FormatConditions(1)
                        With .BarColor
                            .Color = 8700771
                            .TintAndShade = 0
                        End With
                        .BarFillType = 1
                        .Direction = Excel.Constants.xlContext
                        With .NegativeBarFormat
                            .ColorType = 0
                        End With
                        .BarBorder.Type = 1
                        .NegativeBarFormat.BorderColorType = 0
                        With .BarBorder.Color
                            .Color = 8700771
                            .TintAndShade = 0
                        End With
                        .AxisPosition = 0
                        With .AxisColor
                            .Color = 0
                            .TintAndShade = 0
                        End With
                        With .NegativeBarFormat
                            .Color.Color = 255
                            .Color.TintAndShade = 0
                        End With
                        With .NegativeBarFormat
                            .BorderColor.Color = 255
                            .BorderColor.TintAndShade = 0
                        End With
                    End With
                End If
                ' Same settings again, with a third colour, applied to the Periods Price Decreased
                ' and Decrease % columns.
                If i = 5 Or i = 6 Then
                    With oTableRange.Columns(i + 1)
                        .FormatConditions.AddDatabar()
                        With .FormatConditions(.FormatConditions.Count)
                            .ShowValue = True
                        End With
                        .FormatConditions(.FormatConditions.Count).SetFirstPriority()
                    End With
                    With oTableRange.Columns(i + 1).FormatConditions(1)
                        With .BarColor
                            .Color = 5920255
                            .TintAndShade = 0
                        End With
                        .BarFillType = 1
                        .Direction = Excel.Constants.xlContext
                        With .NegativeBarFormat
                            .ColorType = 0
                        End With
                        .BarBorder.Type = 1
                        .NegativeBarFormat.BorderColorType = 0
                        With .BarBorder.Color
                            .Color = 5920255
                            .TintAndShade = 0
                        End With
                        .AxisPosition = 0
                        With .AxisColor
                            .Color = 0
                            .TintAndShade = 0
                        End With
                        With .NegativeBarFormat
                            .Color.Color = 255
                            .Color.TintAndShade = 0
                        End With
                        With .NegativeBarFormat
                            .BorderColor.Color = 255
                            .BorderColor.TintAndShade = 0
                        End With
                    End With
                End If
                ' The counter is advanced by hand. Without this line the Do While would never end.
                i = i + 1
            Loop
            ' Clears any diagonal lines, then draws thin outer edges and hairline inner gridlines
            ' over the whole table.
            oTableRange.Borders(Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Excel.XlLineStyle.xlLineStyleNone
            oTableRange.Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlLineStyleNone
            With oTableRange.Borders(Excel.XlBordersIndex.xlEdgeLeft)
                .LineStyle = Excel.XlLineStyle.xlContinuous
                .Weight = Excel.XlBorderWeight.xlThin
            End With
            With oTableRange.Borders(Excel.XlBordersIndex.xlEdgeTop)
                .LineStyle = Excel.XlLineStyle.xlContinuous
                .Weight = Excel.XlBorderWeight.xlThin
            End With
            With oTableRange.Borders(Excel.XlBordersIndex.xlEdgeBottom)
                .LineStyle = Excel.XlLineStyle.xlContinuous
                .Weight = Excel.XlBorderWeight.xlThin
            End With
            With oTableRange.Borders(Excel.XlBordersIndex.xlEdgeRight)
                .LineStyle = Excel.XlLineStyle.xlContinuous
                .Weight = Excel.XlBorderWeight.xlThin
            End With
            With oTableRange.Borders(Excel.XlBordersIndex.xlInsideVertical)
                .LineStyle = Excel.XlLineStyle.xlContinuous
                .Weight = Excel.XlBorderWeight.xlHairline
            End With
            With oTableRange.Borders(Excel.XlBordersIndex.xlInsideHorizontal)
                .LineStyle = Excel.XlLineStyle.xlContinuous
                .Weight = Excel.XlBorderWeight.xlHairline
            End With

            ' A fixed width of 12 for the numeric columns overrides AutoFit so the data bars have
            ' equal lengths to work with.
            oTableRange.Columns.Item(2).ColumnWidth = 12
            oTableRange.Columns.Item(3).ColumnWidth = 12
            oTableRange.Columns.Item(4).ColumnWidth = 12
            oTableRange.Columns.Item(5).ColumnWidth = 12
            oTableRange.Columns.Item(6).ColumnWidth = 12
            oTableRange.Columns.Item(7).ColumnWidth = 12


            ' These successive blocks all set the same header properties, so only the last value
            ' of each one takes effect. After the WrapText and alignment lines further down, the
            ' header ends up centred both ways, wrapped, unrotated and unmerged.
            With oTableRange.Rows(1)
                .HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                .VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                .WrapText = True
                .Orientation = 0
                .AddIndent = False
                .IndentLevel = 0
                .ShrinkToFit = False
                .ReadingOrder = Excel.Constants.xlContext
                .MergeCells = False
            End With

            With oTableRange.Rows(1)
                .HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                .VerticalAlignment = Excel.XlVAlign.xlVAlignBottom
                .WrapText = False
                .Orientation = 0
                .AddIndent = False
                .IndentLevel = 0
                .ShrinkToFit = False
                .ReadingOrder = Excel.Constants.xlContext
                .MergeCells = False
            End With

            With oTableRange.Rows(1)
                .HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                .VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                .WrapText = False
                .Orientation = 0
                .AddIndent = False
                .IndentLevel = 0
                .ShrinkToFit = False
                .ReadingOrder = Excel.Constants.xlContext
                .MergeCells = False
            End With

            With oTableRange.Rows(1)
                .HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                .VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                .WrapText = False
                .Orientation = 0
                .AddIndent = False
                .IndentLevel = 0
                .ShrinkToFit = False
                .ReadingOrder = Excel.Constants.xlContext
                .MergeCells = False
            End With

            ' Wrapping is turned back on after the block above turned it off, so long labels can
            ' break onto two lines.
            oTableRange.Rows(1).WrapText = True 'for multiline text

            With oTableRange.Rows(1)
                .HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                .VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            End With


            ' Offset(1, n) reaches the header row only when it was written directly below the
            ' anchor. The header fill colours are grouped to match the bar pairs: name and both
            ' frequency columns, then increase, then decrease.
            oResultCell.Offset(1, 0).Interior.Color = 9430271
            oResultCell.Offset(1, 1).Interior.Color = 9430271
            oResultCell.Offset(1, 2).Interior.Color = 9430271
            oResultCell.Offset(1, 3).Interior.Color = 11394496
            oResultCell.Offset(1, 4).Interior.Color = 11394496
            oResultCell.Offset(1, 5).Interior.Color = 15066623
            oResultCell.Offset(1, 6).Interior.Color = 15066623
            ' The temporary title is removed last, once the table range no longer depends on it.
            ' Because this line is inside the Try, an error in any earlier formatting step skips
            ' it and leaves the title in place.
            oResultCell.Value = ""

        Catch
            'Do nothing
        End Try
    End Sub


End Class
