' Moves data between the add-in and Excel worksheets: it pastes DevExpress grid views and
' DataTables into cells, either as plain values or as QM_ worksheet formulas that point at a
' symbol cell in the same row, and forces existing formulas to be evaluated again by re-entering
' them. Almost every routine works through the Excel application held by
' AddinModule.CurrentInstance and acts on the active workbook, sheet, cell or selection, so the
' caller must set those up first. The three PrintDataTableFor... routines, picked by the
' DownloadedDataPlacement setting, write a header row and a data block, wrap them in a named Excel
' table, and record the sheet name, range and flags in shared AddinModule fields. The
' PrintDataTable overloads start either from the cell returned by
' XLLModule1.XLLContainer.GetCallerAddress or from a given range, append a blank row, and then
' call PrintTableHeader and PrintTableBody. The refresh routines turn DisplayAlerts off while they
' run and turn it back on afterwards.
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Columns
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Core
Imports Excel = Microsoft.Office.Interop.Excel
Imports NorriRia.Common

Module ExcelHelper

    ''' <summary>
    ''' Grids with fewer data rows than this get live QM_Stream_ formulas when the license allows
    ''' it. At this count or above they get the QM_ formulas used for historical data.
    ''' </summary>
    Const OptionScreenerRowLimit As Integer = 300


    ''' <summary>
    ''' Makes Excel evaluate again the formulas that contain FormulaTrigger. A single cell is
    ''' handled by writing its own formula back to it. A larger selection is handled by one Replace
    ''' call over all of its cells.
    ''' </summary>
    Public Sub RefreshSelectedCellsByFormula(ByVal FormulaTrigger As String)

        ' A selection of one cell or none takes the per-cell path and returns early, so the
        ' Replace below only ever runs on multi-cell selections.
        If (AddinModule.CurrentInstance.ExcelApp.Selection.Cells.count <= 1) Then
            With AddinModule.CurrentInstance.ExcelApp
                Dim SelectedRange As Excel.Range = DirectCast(.Selection, Global.Microsoft.Office.Interop.Excel.Range)
                For Each Cell As Excel.Range In SelectedRange.Cells

                    Dim OptionFormula As String = Cell.Formula

                    ' Writing back the text just read leaves the formula unchanged, but Excel
                    ' enters it again and recalculates it.
                    Cell.Formula = OptionFormula

                Next
            End With
            Return
        End If

        ' Alerts stay off only around the Replace, so prompts Excel would raise during it are
        ' suppressed. They must be turned back on because the setting belongs to the whole
        ' application.
        AddinModule.CurrentInstance.ExcelApp.DisplayAlerts = False

        ' Replacing the trigger with itself changes no text, but each cell that contains it (a
        ' partial match, not case-sensitive) is entered again, so its formula recalculates.
        AddinModule.CurrentInstance.ExcelApp.Selection.Cells.Replace(FormulaTrigger, FormulaTrigger, Excel.XlLookAt.xlPart, Excel.XlSearchOrder.xlByRows, False, False, False)

        AddinModule.CurrentInstance.ExcelApp.DisplayAlerts = True
    End Sub

    ''' <summary>
    ''' Does the same trigger-text replace as the multi-cell branch above, but over every cell of
    ''' every sheet in the active workbook.
    ''' </summary>
    Public Sub RefreshAllCellsByFormula(ByVal FormulaTrigger As String)

        With AddinModule.CurrentInstance.ExcelApp

            Dim ActiveWorkbook As Excel.Workbook = .ActiveWorkbook
            .DisplayAlerts = False

            For Each sheet As Excel.Worksheet In ActiveWorkbook.Sheets

                sheet.Cells.Replace(FormulaTrigger, FormulaTrigger, Excel.XlLookAt.xlPart, Excel.XlSearchOrder.xlByRows, False, False, False)

            Next
            .DisplayAlerts = True
        End With


    End Sub
    ''' <summary>
    ''' Returns name if no sheet has it, otherwise the first free "name (i)" counting from 1. With
    ''' "Quotes" and "Quotes (1)" taken, it returns "Quotes (2)". Names are compared ignoring
    ''' case, as Excel does.
    ''' </summary>
    Public Function GetFreeSheetName(name As String) As String
        ' The names come from the sheets of the active workbook. The search below checks each
        ' candidate against this snapshot, so the workbook is read only once.
        Dim sheetNames As List(Of String) = New List(Of String)

        With AddinModule.CurrentInstance.ExcelApp
            For Each ws As Excel.Worksheet In .Sheets
                sheetNames.Add(ws.Name)
            Next

            Dim i As Integer = 0

            Dim wsName = name

            Dim freeNameFound As Boolean

            Do
                ' The candidate starts as the bare name. After each clash it becomes "name (i)"
                ' built from the original name, so suffixes never pile up as "name (1) (2)".
                freeNameFound = Not sheetNames.Contains(wsName, StringComparer.OrdinalIgnoreCase)
                If Not freeNameFound Then
                    i += 1
                    wsName = String.Format("{0} ({1})", name, i)
                End If
            Loop Until freeNameFound

            Return wsName
        End With
    End Function

    ''' <summary>
    ''' Adds a worksheet after the last sheet and renames it. Excel makes the added sheet active,
    ''' which the callers rely on when they write to the active cell next. The name must be free, so
    ''' callers pass it through GetFreeSheetName first.
    ''' </summary>
    Public Sub AddAndActivateNewSheet(name As String)

        With AddinModule.CurrentInstance.ExcelApp

            Dim lastSheet = .Sheets(.Sheets.Count)

            ' The first argument (Before) is omitted and the last sheet is passed as After, so the
            ' new sheet is appended at the end of the tab order.
            Dim newSheet As Excel.Worksheet = .Sheets.Add(, lastSheet)
            newSheet.Name = name
        End With


    End Sub


    ''' <summary>
    ''' Moves activecell using activecell.Offset method
    ''' </summary>
    ''' <param name="rowOffset">Row Offset: Vertical Offset</param>
    ''' <param name="columnOffset">Column Offset: Horizontal Offset</param>
    Public Sub MoveActiveCellTo(ByVal rowOffset As Object, ByVal columnOffset As Object)
        ' Offsets are relative to the current active cell. For example, (1, 0) moves one row down,
        ' and negative values move up or left. An offset that would land outside the sheet raises
        ' an error from Excel.
        With AddinModule.CurrentInstance.ExcelApp
            Dim activeCell As Excel.Range = .ActiveCell
            activeCell.Offset(rowOffset, columnOffset).Activate()
        End With
    End Sub

    ''' <summary>
    ''' Writes the grid's visible columns as plain values starting at the active cell: captions go
    ''' in the active cell's row, and each data row goes one sheet row further down. Visible column
    ''' k goes to column offset k-1, and the loop starts at k = 1, so visible column 0 is not
    ''' written.
    ''' </summary>
    Public Sub PasteGridViewToActiveSheet(ByVal gridView As DevExpress.XtraGrid.Views.Grid.GridView)
        With AddinModule.CurrentInstance.ExcelApp
            Dim activeCell As Excel.Range = .ActiveCell
            Dim view As ColumnView = gridView
            Dim _col As GridColumn
            For k = 1 To view.VisibleColumns.Count - 1
                _col = view.GetVisibleColumn(k)
                ' An empty caption falls back to the column's FieldName, so every written header
                ' cell has text.
                Dim colCaption = IIf(String.IsNullOrEmpty(_col.Caption), _col.FieldName, _col.Caption)
                activeCell.Offset(0, k - 1).Value2 = colCaption
                For j = 0 To view.DataRowCount - 1
                    ' Rows are read in the view's visible order. This follows the grid's current
                    ' sorting and filtering rather than the order of the data source.
                    Dim rowHandle As Integer = view.GetVisibleRowHandle(j)
                    Dim row As Object = view.GetRow(rowHandle)
                    ' For example, with the active cell at B2, visible column 1's header goes to
                    ' B2 and its first row (j = 0) goes to B3.
                    activeCell.Offset(j + 1, k - 1).Value2 = view.GetRowCellValue(rowHandle, _col)
                Next
            Next

            ' Only the active cell's column is auto-fitted. The other pasted columns keep their
            ' widths.
            AddinModule.CurrentInstance.ExcelApp.ActiveSheet.columns(AddinModule.CurrentInstance.ExcelApp.ActiveCell.Column).entirecolumn.autofit()
        End With
    End Sub

    ''' <summary>
    ''' Lays out the grid like PasteGridViewToActiveSheet, but the cells for known option screener
    ''' columns get QM_ formulas instead of fixed values. Each formula refers to the Underlying or
    ''' symbolstring cell in the same sheet row. Screen updating is off for the duration, and errors
    ''' are logged rather than thrown.
    ''' </summary>
    Public Sub PasteGridViewToActiveSheetFormula(ByVal gridView As DevExpress.XtraGrid.Views.Grid.GridView)
        Dim application As Excel._Application = AddinModule.CurrentInstance.ExcelApp
        With application
            Dim activeCell As Excel.Range = .ActiveCell
            Dim view As ColumnView = gridView

            Try
                .ScreenUpdating = False
                ' The visible indexes found here are what the formula helpers pass to
                ' GetCellAddress. The referenced cells line up with the pasted columns because
                ' column k is written at offset k-1 and GetCellAddress also subtracts 1.
                Dim indexForUnderlyingColumn = GetCloumnIndex(view, OptionScreenerColumns.Underlying.ToString)
                Dim indexForSymbolColumn = GetCloumnIndex(view, OptionScreenerColumns.symbolstring.ToString)
                Dim maxVisibleLicense = Licensing.IsLicenseRealTimeAccess()
                Dim _col As GridColumn
                For k = 1 To view.VisibleColumns.Count - 1
                    _col = view.GetVisibleColumn(k)
                    Dim colCaption As String = IIf(String.IsNullOrEmpty(_col.Caption), _col.FieldName, _col.Caption)
                    activeCell.Offset(0, k - 1).Value2 = colCaption
                    For j = 0 To view.DataRowCount - 1
                        Dim rowHandle As Integer = view.GetVisibleRowHandle(j)
                        Dim row As Object = view.GetRow(rowHandle)

                        ' The test does not depend on j, so a whole grid gets one formula family.
                        ' For example, 299 rows with real-time access get QM_Stream_ formulas,
                        ' while 300 rows, or any count without real-time access, get the
                        ' historical QM_ formulas.
                        If (view.DataRowCount < OptionScreenerRowLimit And maxVisibleLicense = True) Then
                            SetStreamDataActiveCellOffSet(activeCell, colCaption, j, k, rowHandle, indexForUnderlyingColumn, indexForSymbolColumn, view, _col)
                        Else
                            SetHistoricalDataActiveCellOffSet(activeCell, colCaption, j, k, rowHandle, indexForUnderlyingColumn, indexForSymbolColumn, view, _col)
                        End If

                    Next
                Next

                AddinModule.CurrentInstance.ExcelApp.ActiveSheet.columns(AddinModule.CurrentInstance.ExcelApp.ActiveCell.Column).entirecolumn.autofit()
            Catch ex As Exception
                Logging.LogMessageToFile(ex)
            Finally
                ' Runs on both success and failure, so Excel never stays with screen updating off
                ' after this call.
                If (Not application Is Nothing) Then application.ScreenUpdating = True
            End Try

        End With
    End Sub


    ''' <summary>
    ''' Picks the streaming formula for one output cell by matching the column caption against
    ''' OptionScreenerColumns member names. Every formula is written to offset (rowN + 1, colN - 1)
    ''' from the active cell, the same cell the header loop reserves for that row and column.
    ''' </summary>
    Public Sub SetStreamDataActiveCellOffSet(ByVal activeCell As Excel.Range, columnName As String,
                                             rowN As Integer, colN As Integer, rowHandle As Integer, underlyingColumnIndex As Integer,
                                             symbolColumnIndex As Integer, view As ColumnView, column As DevExpress.XtraGrid.Columns.GridColumn)

        Dim rangeAddress = ""
        ' Captions are compared as exact strings with the enum names. A caption that differs, such
        ' as one with spaces or different wording, falls to Case Else and gets the grid value.
        Select Case columnName
            Case OptionScreenerColumns.UnderlyingPrice.ToString
                ' Only the underlying price reads the Underlying column. Every other case below
                ' reads the contract's symbol cell in the same row.
                rangeAddress = GetCellAddress(activeCell, rowN, underlyingColumnIndex)
                ' For example, with the active cell at A1, Underlying at visible index 2 and rowN
                ' = 0, the address is B2 and the cell gets =QM_Stream_Last(B2).
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_Stream_Last(" & rangeAddress & ")"
            Case OptionScreenerColumns.callput.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_CallPut(" & rangeAddress & ")"
            Case OptionScreenerColumns.strike.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_Strike(" & rangeAddress & ")"
            Case OptionScreenerColumns.bid.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_Stream_Bid(" & rangeAddress & ")"
            Case OptionScreenerColumns.ask.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_Stream_Ask(" & rangeAddress & ")"
            Case OptionScreenerColumns.last.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_Stream_Last(" & rangeAddress & ")"
            Case OptionScreenerColumns.expirydate.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_ExpiryDate(" & rangeAddress & ")"
            Case OptionScreenerColumns.prevclose.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_Stream_PreviousClose(" & rangeAddress & ")"

            Case OptionScreenerColumns.openinterest.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_Stream_OpenInterest(" & rangeAddress & ")"
            Case OptionScreenerColumns.open.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_Stream_Open(" & rangeAddress & ")"
            Case OptionScreenerColumns.low.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_Stream_Low(" & rangeAddress & ")"
            Case OptionScreenerColumns.lasttradedatetime.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_Stream_LastTradeTime(" & rangeAddress & ")"
            Case OptionScreenerColumns.high.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_Stream_High(" & rangeAddress & ")"
            Case OptionScreenerColumns.contractvolume.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                ' Volume, bid size and ask size use the generic QM_Stream_Value function, with the
                ' field name written as the first argument ahead of the symbol cell.
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_Stream_Value(accumulatedvolume," & rangeAddress & ")"
            Case OptionScreenerColumns.changepercent.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_Stream_PercentageChange(" & rangeAddress & ")"
            Case OptionScreenerColumns.change.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_Stream_Change(" & rangeAddress & ")"
            Case OptionScreenerColumns.bidsize.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_Stream_Value(bidsize," & rangeAddress & ")"
            Case OptionScreenerColumns.asksize.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_Stream_Value(asksize," & rangeAddress & ")"
            Case OptionScreenerColumns.delta.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_Stream_Delta(" & rangeAddress & ")"
            Case OptionScreenerColumns.gamma.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_Stream_Gamma(" & rangeAddress & ")"
            Case OptionScreenerColumns.theta.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_Stream_Theta(" & rangeAddress & ")"
            Case OptionScreenerColumns.rho.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_Stream_Rho(" & rangeAddress & ")"
            Case OptionScreenerColumns.vega.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_Stream_Vega(" & rangeAddress & ")"

            Case OptionScreenerColumns.Spread.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                ' The spread is (ask - bid) / ask, built from three calls on the same symbol cell.
                ' For example, bid 1.90 and ask 2.00 give 0.05.
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=(QM_Stream_Ask(" & rangeAddress & ")-QM_Stream_Bid(" & rangeAddress & ")) / QM_Stream_Ask(" & rangeAddress & ")"

            Case Else
                ' Columns without a formula mapping get the grid's current value as a fixed value,
                ' so they do not update later.
                activeCell.Offset(rowN + 1, colN - 1).Value2 = view.GetRowCellValue(rowHandle, column)
        End Select
    End Sub

    ''' <summary>
    ''' Historical counterpart of SetStreamDataActiveCellOffSet, with the same cell placement and
    ''' the same reference to the symbol or underlying cell. It differs only in the function names.
    ''' It adds contract low and contract high, and it has no cases for the Greek columns, so those
    ''' fall to Case Else and get the grid's value.
    ''' </summary>
    Public Sub SetHistoricalDataActiveCellOffSet(ByVal activeCell As Excel.Range, columnName As String,
                                           rowN As Integer, colN As Integer, rowHandle As Integer, underlyingColumnIndex As Integer,
                                           symbolColumnIndex As Integer, view As ColumnView, column As DevExpress.XtraGrid.Columns.GridColumn)

        Dim rangeAddress = ""
        Select Case columnName
            Case OptionScreenerColumns.UnderlyingPrice.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, underlyingColumnIndex)
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_Last(" & rangeAddress & ")"
            Case OptionScreenerColumns.callput.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_CallPut(" & rangeAddress & ")"
            Case OptionScreenerColumns.strike.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_Strike(" & rangeAddress & ")"
            Case OptionScreenerColumns.bid.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_Bid(" & rangeAddress & ")"
            Case OptionScreenerColumns.ask.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_Ask(" & rangeAddress & ")"
            Case OptionScreenerColumns.last.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_Last(" & rangeAddress & ")"
            Case OptionScreenerColumns.expirydate.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_ExpiryDate(" & rangeAddress & ")"
            Case OptionScreenerColumns.prevclose.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_PreviousClose(" & rangeAddress & ")"
            Case OptionScreenerColumns.openinterest.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_OpenInterest(" & rangeAddress & ")"
            Case OptionScreenerColumns.open.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_Open(" & rangeAddress & ")"
            Case OptionScreenerColumns.low.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_Low(" & rangeAddress & ")"
            Case OptionScreenerColumns.lasttradedatetime.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                ' The historical last-trade function is named QM_LastTradeDateTime, unlike
                ' QM_Stream_LastTradeTime in the streaming set.
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_LastTradeDateTime(" & rangeAddress & ")"
            Case OptionScreenerColumns.high.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_High(" & rangeAddress & ")"
            Case OptionScreenerColumns.contractvolume.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_Volume(" & rangeAddress & ")"
            Case OptionScreenerColumns.contractlow.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_ContractLow(" & rangeAddress & ")"
            Case OptionScreenerColumns.contracthigh.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_ContractHigh(" & rangeAddress & ")"
            Case OptionScreenerColumns.changepercent.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_ChangePercent(" & rangeAddress & ")"
            Case OptionScreenerColumns.change.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_Change(" & rangeAddress & ")"
            Case OptionScreenerColumns.bidsize.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_BidSize(" & rangeAddress & ")"
            Case OptionScreenerColumns.asksize.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=QM_AskSize(" & rangeAddress & ")"
            Case OptionScreenerColumns.Spread.ToString
                rangeAddress = GetCellAddress(activeCell, rowN, symbolColumnIndex)
                activeCell.Offset(rowN + 1, colN - 1).Formula = "=(QM_Ask(" & rangeAddress & ")-QM_Bid(" & rangeAddress & ")) / QM_Ask(" & rangeAddress & ")"

            Case Else
                activeCell.Offset(rowN + 1, colN - 1).Value2 = view.GetRowCellValue(rowHandle, column)

        End Select
    End Sub

    ''' <summary>
    ''' Returns the column's position among the visible columns, not its position in the column
    ''' collection. DevExpress reports -1 for a hidden column, and GetCellAddress would then look
    ''' two columns left of the active cell.
    ''' </summary>
    Public Function GetCloumnIndex(ByVal view As DevExpress.XtraGrid.Views.Base.ColumnView, columnName As String) As Integer
        Dim indexResult As Integer = -1

        indexResult = view.Columns(columnName).VisibleIndex
        Return indexResult
    End Function

    ''' <summary>
    ''' Turns a grid row and a visible column index into the relative address of the matching pasted
    ''' cell, one row below the header. For example, active cell C3 with rowN = 2 and colIndex = 1
    ''' gives offset (3, 0), which is "C6".
    ''' </summary>
    Public Function GetCellAddress(ByVal activeCell As Excel.Range, rowN As Integer, colIndex As Integer) As String
        Dim cellAddress As String = ""
        Try
            cellAddress = activeCell.Offset(rowN + 1, colIndex - 1).Address()
            ' Address() returns an absolute reference such as "$C$6". Removing the dollar signs
            ' gives "C6", a relative reference inside the formula, so it moves with the cell if
            ' the block is copied elsewhere.
            cellAddress = cellAddress.Replace("$", "")
            Return cellAddress
        Catch ex As Exception
            ' Any failure, such as an offset that falls off the sheet, gives an empty address. The
            ' formula is then written with an empty argument list.
            cellAddress = ""
            Return cellAddress
        End Try

    End Function


    ''' <summary>
    ''' Adds a blank row at the end of a dataTable.
    ''' </summary>
    ''' <param name="dataTable">DataTable to add a blank row at the end.</param>
    Public Function BlankRowAtEndDT(ByRef dataTable As DataTable) As DataTable
        ' The table itself is changed and returned, so the caller's DataTable gains a row. Calling
        ' this twice adds two blank rows.
        Dim blankRow As DataRow = dataTable.NewRow()

        For i As Integer = 0 To dataTable.Columns.Count - 1 Step 1
            blankRow(i) = DBNull.Value
        Next
        dataTable.Rows.Add(blankRow)
        Return dataTable
    End Function

    ''' <summary>
    ''' Prints a DataTable to the currently selected worksheet.
    ''' </summary>
    ''' <param name="dataTable">DataTable to paste to the worksheet.</param>
    ''' <param name="style">Style to be applied to the table.</param>
    ''' <param name="infoRows">Information rows that are to be pasted above the table. If the structure is different, move the table to a lower row(the infoRowNumber to be increased).</param>
    Public Sub PrintDataTable(ByRef dataTable As DataTable, ByRef style As IRangeStyle, ParamArray infoRows() As String)
        ' The anchor is the cell reported by the XLL host as the caller, and only that anchor cell
        ' is made bold. The info rows go below it, and the table starts after the last info row.
        Dim range As Excel.Range = DirectCast(XLLModule1.XLLContainer.GetCallerAddress(), Excel.Range)

        Dim infoRowNumber As Integer = 1 'infoRowNumber to start adding information rows

        'Bold font for titles
        range.Font.Bold = True

        ' A null or empty ParamArray skips the info rows, so the table starts directly under the
        ' anchor at offset 1.
        If (Not infoRows Is Nothing AndAlso infoRows.Any()) Then
            For Each str As String In infoRows
                If str.ContainsUrl() Then
                    Dim linkCell As Excel.Range = range.Offset(infoRowNumber, 0) 'Current Offset Cell
                    With linkCell
                        .Hyperlinks.Delete()
                        ' Any existing link is removed before the new one is added, so a repeated
                        ' print leaves one hyperlink. Writing the text afterwards changes what the
                        ' cell shows, and the link target stays the same.
                        .Hyperlinks.Add(Anchor:=linkCell, Address:=str.ExtractUrl())
                    End With
                End If
                ' A leading "**" marks a bold row. The marker is dropped before writing, so
                ' "**Source" is shown in bold as "Source".
                If str.StartsWith("**") Then
                    range.Offset(infoRowNumber, 0).Font.Bold = True
                    str = str.Substring(2)
                End If
                range.Offset(infoRowNumber, 0).Value2 = str
                infoRowNumber = infoRowNumber + 1
            Next
        End If

        ' With two info rows, infoRowNumber ends at 3, so the table header goes three rows below
        ' the anchor.
        PrintDataTable(dataTable, range.Offset(infoRowNumber, 0), style)
    End Sub

    Public Sub PrintDataTable(ByRef dataTable As DataTable)
        Dim range As Excel.Range = DirectCast(XLLModule1.XLLContainer.GetCallerAddress(), Excel.Range)
        ' Without info rows or style, the table header goes directly under the caller cell.
        PrintDataTable(dataTable, range.Offset(1, 0))

    End Sub

    ''' <summary>
    ''' Writes only the body, with no header and no appended blank row. It starts in the caller's
    ''' own row, one column to the right.
    ''' </summary>
    Public Sub PrintHeadlessDataTable(ByRef dataTable As DataTable)
        Dim range As Excel.Range = DirectCast(XLLModule1.XLLContainer.GetCallerAddress(), Excel.Range)
        'Check if parameters are correct
        If dataTable Is Nothing OrElse dataTable.Columns.Count < 1 Then
            Throw New Exception("ExportToExcel: Null or empty input table!" & vbLf)
        End If

        PrintTableBody(dataTable, range.Offset(0, 1))

    End Sub

    ''' <summary>
    ''' An empty value passes. Otherwise the range's cell count is checked, so any count other
    ''' than 1 is rejected with a message. Any exception during the check
    ''' counts as a pass.
    ''' </summary>
    Public Function InputCheckResultCells(ByVal MyRange As Excel.Range) As Boolean

        ' The value is read before the Try, so a failure while reading it reaches the caller
        ' instead of counting as a pass.
        Dim myData As Object = MyRange.Value

        Try

            If IsNothing(myData) Then
                Return True
            End If

            If MyRange.Cells.Count <> 1 Then
                MsgBox("Wrong selection.", vbExclamation, "NorriRia")
                Return False
            End If
            Return True

        Catch ex As Exception
            Return True
        End Try

    End Function


    ''' <summary>
    ''' Chooses where downloaded data goes from the DownloadedDataPlacement setting: "Ask" prompts
    ''' for a cell, "Sheet" creates a new sheet, and "Selection" writes next to the current
    ''' selection. Any other value prints nothing.
    ''' </summary>
    Public Sub PrintDataTableWithSetting(ByRef dataTable As DataTable, sheetName As String, Optional ByVal format_data As Boolean = False)

        If (My.Settings.DownloadedDataPlacement = "Ask") Then
            PrintDataTableForAskSetting(dataTable, sheetName, format_data)
        End If

        If (My.Settings.DownloadedDataPlacement = "Sheet") Then
            PrintDataTableForNewSheetSetting(dataTable, sheetName, format_data)
        End If


        If (My.Settings.DownloadedDataPlacement = "Selection") Then
            PrintDataTableForSelectionSetting(dataTable, sheetName, format_data)
        End If

    End Sub
    ''' <summary>
    ''' Walks every cell of the selection, across all areas, and keeps the largest column number.
    ''' For B2:D5 the result is 4. An empty selection leaves it at 0.
    ''' </summary>
    Public Function HighestColInSelection() As Integer
        With AddinModule.CurrentInstance.ExcelApp
            Dim maxCol As Integer = 0
            For Each rng As Object In .Selection
                If rng.column > maxCol Then
                    maxCol = rng.column
                End If
            Next
            HighestColInSelection = maxCol
            Return HighestColInSelection
        End With

    End Function
    ''' <summary>
    ''' Same walk as HighestColInSelection, for rows. For B2:D5 the result is 5.
    ''' </summary>
    Public Function HighestRowInSelection() As Integer
        With AddinModule.CurrentInstance.ExcelApp
            Dim maxRow As Integer = 0
            For Each rng As Object In .Selection
                If rng.row > maxRow Then
                    maxRow = rng.row
                End If
            Next
            HighestRowInSelection = maxRow
            Return HighestRowInSelection
        End With
    End Function

    ''' <summary>
    ''' Places the table diagonally below and to the right of the selection. For selection B2:D5 the
    ''' header starts at E6 and the data at E7. The resulting range, sheet name and a flag are
    ''' stored in AddinModule so other code can find the table.
    ''' </summary>
    Public Sub PrintDataTableForSelectionSetting(ByRef dataTable As DataTable, ByVal sheetName As String, Optional ByVal format_data As Boolean = False)
        With AddinModule.CurrentInstance.ExcelApp

            Dim activeCell As Excel.Range = .ActiveCell

            AddinModule.SettingSlectionSheetName = .ActiveSheet.Name

            Dim numCols As Integer

            'Check if parameters are correct
            If dataTable Is Nothing OrElse genericitems.InlineAssignHelper(numCols, dataTable.Columns.Count) = 0 Then
                Throw New Exception("ExportToExcel: Null or empty input table!" & vbLf)
            End If

            ' A one-dimensional array assigned to a one-row range fills it left to right, one
            ' header name per cell.
            Dim print_header(numCols - 1) As Object
            For i As Integer = 0 To (numCols - 1) Step 1
                print_header(i) = dataTable.Columns(i).ColumnName
            Next

            Dim xcol As Integer = HighestColInSelection() + 1
            Dim row As Integer = HighestRowInSelection() + 1
            Dim xl_rng As Object
            xl_rng = .ActiveSheet.range(.ActiveSheet.cells(row, xcol), .ActiveSheet.cells(row, xcol + numCols - 1))
            xl_rng.Value = print_header


            Dim numRows As New Integer

            numRows = dataTable.Rows.Count ' number of data rows

            ' A two-dimensional array matching the target size is written in a single assignment,
            ' which avoids one COM call per cell.
            Dim print_data2(numRows - 1, numCols - 1) As Object
            For i As Integer = 0 To (numRows - 1) Step 1

                For j As Integer = 0 To (numCols - 1) Step 1
                    print_data2(i, j) = dataTable.Rows(i)(j)
                Next
            Next

            ' The data block covers rows row+1 through row+numRows, directly under the header,
            ' with the same column span.
            .ActiveSheet.range(.ActiveSheet.Cells(row + 1, xcol), .ActiveSheet.Cells(row + numRows, xcol + numCols - 1)).Value = print_data2

            Dim _1 = .ActiveSheet.Cells(row, xcol).Address
            Dim _2 = .ActiveSheet.Cells(row + numRows, xcol + numCols - 1).Address
            Dim _sheet As Excel.Worksheet = activeCell.Worksheet
            Dim rng2 = _sheet.Range(_1, _2)

            ' The table name encodes the top-left cell. A header at E6 gives "Table_6_5", so
            ' printing again at the same spot reuses the same name.
            Dim ListObjectName = String.Format("Table_{0}_{1}", rng2.Row, rng2.Column)

            AddinModule.SettingSelected = True

            AddinModule.tableRangeSetting = _sheet.Range(_1, _2)
            Try
                ' Unlist turns an earlier table of that name back into a plain range so a new
                ' table can be created there. The error raised when no such table exists is
                ' ignored.
                _sheet.ListObjects(ListObjectName).Unlist()
            Catch ex As Exception
            End Try

            Try
                ' The range includes the header row, which becomes the table's header. If the
                ' table cannot be created, for example because the range overlaps another table,
                ' the values remain without a table.
                Dim mappingTable As Excel.ListObject = _sheet.ListObjects.AddEx(SourceType:=Excel.XlListObjectSourceType.xlSrcRange, Source:=rng2, XlListObjectHasHeaders:=Excel.XlYesNoGuess.xlYes, TableStyleName:="TableStyleLight18")
                mappingTable.Name = ListObjectName
            Catch ex As Exception
            End Try

            If (format_data) Then
                ' The cell one row below the header, the first data row's left cell, is passed to
                ' the formatting routine.
                AddinModule.CurrentInstance.FormatTitleCell(xl_rng.offset(1, 0))
            End If
        End With
    End Sub

    ''' <summary>
    ''' Writes the table at A1 of a newly appended sheet with a unique name, then makes it an Excel
    ''' table. The sheet name is stored in AddinModule before anything is written.
    ''' </summary>
    Public Sub PrintDataTableForNewSheetSetting(ByRef dataTable As DataTable, ByVal sheetName As String, Optional ByVal format_data As Boolean = False)

        Dim _sheet As Excel.Worksheet
        Dim _sheetName As String = GetFreeSheetName(sheetName)
        AddAndActivateNewSheet(_sheetName)

        AddinModule.SettingNewSheetName = _sheetName
        With AddinModule.CurrentInstance.ExcelApp

            Dim activeCell As Excel.Range = .ActiveCell

            Dim numCols As Integer

            'Check if parameters are correct
            If dataTable Is Nothing OrElse genericitems.InlineAssignHelper(numCols, dataTable.Columns.Count) = 0 Then
                Throw New Exception("ExportToExcel: Null or empty input table!" & vbLf)
            End If

            Dim print_header(numCols - 1) As Object
            For i As Integer = 0 To (numCols - 1) Step 1
                print_header(i) = dataTable.Columns(i).ColumnName
            Next

            Dim xl_rng As Object
            ' Header row is row 1, columns 1 through numCols.
            xl_rng = .ActiveSheet.range(.ActiveSheet.cells(1, 1), .ActiveSheet.cells(1, numCols))
            xl_rng.Value = print_header


            Dim numRows As New Integer

            numRows = dataTable.Rows.Count ' number of data rows

            Dim print_data2(numRows - 1, numCols - 1) As Object
            For i As Integer = 0 To (numRows - 1) Step 1

                For j As Integer = 0 To (numCols - 1) Step 1
                    print_data2(i, j) = dataTable.Rows(i)(j)
                Next
            Next

            ' Data fills rows 2 through numRows + 1. For example, 10 rows and 4 columns give
            ' A2:D11.
            .ActiveSheet.range(.ActiveSheet.Cells(2, 1), .ActiveSheet.Cells(numRows + 1, numCols)).Value = print_data2

            _sheet = activeCell.Worksheet

            ' The active cell of the new sheet is the starting point. The range spans the header
            ' plus all data rows, such as A1:D11 for 10 rows and 4 columns.
            Dim range = _sheet.Range(activeCell, activeCell.offset(dataTable.Rows.Count, dataTable.Columns.Count - 1))
            AddinModule.SettingNewSheet = False
            Dim ListObjectName = String.Format("Table_{0}_{1}", range.Row, range.Column)
            Try
                _sheet.ListObjects(ListObjectName).Unlist()
            Catch ex As Exception
            End Try
            Try
                Dim mappingTable As Excel.ListObject = _sheet.ListObjects.AddEx(SourceType:=Excel.XlListObjectSourceType.xlSrcRange, Source:=range, XlListObjectHasHeaders:=Excel.XlYesNoGuess.xlYes, TableStyleName:="TableStyleLight18")
                mappingTable.Name = ListObjectName
            Catch ex As Exception
            End Try


            If (format_data) Then
                ' Unlike the Ask and Selection placements, this one formats through formatData
                ' instead of FormatTitleCell.
                AddinModule.CurrentInstance.formatData()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Asks the user for a target cell and writes the header there and the data below it. If the
    ''' user cancels or selects more than one non-empty cell, the routine returns before anything is
    ''' written. The sheet name is recorded in AddinModule before the prompt.
    ''' </summary>
    Public Sub PrintDataTableForAskSetting(ByRef dataTable As DataTable, ByVal sheetName As String, Optional ByVal format_data As Boolean = False)

        With AddinModule.CurrentInstance.ExcelApp

            Dim activeCell As Excel.Range = .ActiveCell

            AddinModule.SettingAskSheetName = .ActiveSheet.Name

            Dim numCols As Integer

            'Check if parameters are correct
            If dataTable Is Nothing OrElse genericitems.InlineAssignHelper(numCols, dataTable.Columns.Count) = 0 Then
                Throw New Exception("ExportToExcel: Null or empty input table!" & vbLf)
            End If

            Dim print_header(numCols - 1) As Object
            For i As Integer = 0 To (numCols - 1) Step 1
                print_header(i) = dataTable.Columns(i).ColumnName
            Next

            ' Type 8 makes InputBox return a range the user picks, or False when the user cancels.
            Dim inputResult As Object = .InputBox("Select only one cell for results.", "NorriRia", Type:=8)
            ' A cancelled prompt returns False instead of a Range, so the type test is how cancel
            ' is detected.
            If TypeOf inputResult Is Boolean Then Exit Sub
            Dim range As Excel.Range = DirectCast(inputResult, Excel.Range)

            'EXIT CONDITION: if an array of more than one cell is selected.
            If (Not InputCheckResultCells(range)) Then Exit Sub

            Dim xcol As Integer = range.Column

            Dim row As Integer = range.Row

            Dim xl_rng As Object

            xl_rng = .ActiveSheet.range(.ActiveSheet.cells(row, xcol), .ActiveSheet.cells(row, xcol + numCols - 1))

            xl_rng.Value = print_header


            Dim numRows As New Integer

            numRows = dataTable.Rows.Count ' number of data rows

            Dim print_data2(numRows - 1, numCols - 1) As Object
            For i As Integer = 0 To (numRows - 1) Step 1

                For j As Integer = 0 To (numCols - 1) Step 1
                    print_data2(i, j) = dataTable.Rows(i)(j)
                Next
            Next


            Dim pointl As Object
            Dim point2 As Object


            ' Worksheet rows start at 1, so a picked range always takes this branch. For example,
            ' picking C4 for 5 rows and 3 columns puts the header in C4:E4 and the data in C5:E9,
            ' and the table covers C4:E9.
            If (row > 0) Then
                .ActiveSheet.range(.ActiveSheet.Cells(row + 1, xcol), .ActiveSheet.Cells(numRows + row, xcol + numCols - 1)).Value = print_data2

                pointl = .ActiveSheet.Cells(row, xcol).Address

                point2 = .ActiveSheet.Cells(row + numRows, xcol + numCols - 1).Address

            Else
                .ActiveSheet.range(.ActiveSheet.Cells(row + 1, xcol), .ActiveSheet.Cells(numRows + 1, xcol + numCols - 1)).Value = print_data2
                pointl = .ActiveSheet.Cells(row, xcol).Address

                point2 = .ActiveSheet.Cells(numRows + 1, xcol + numCols - 1).Address


            End If

            Dim _sheet As Excel.Worksheet = range.Worksheet

            Dim rng2 = _sheet.Range(pointl, point2)

            ' The flag and the table range are kept in AddinModule for later use by the add-in.
            AddinModule.SettingAskSelected = True

            AddinModule.tableRangeAskSetting = _sheet.Range(pointl, point2)


            Dim ListObjectName = String.Format("Table_{0}_{1}", rng2.Row, rng2.Column)
            Try
                _sheet.ListObjects(ListObjectName).Unlist()
            Catch ex As Exception
            End Try

            Try
                Dim mappingTable As Excel.ListObject = _sheet.ListObjects.AddEx(SourceType:=Excel.XlListObjectSourceType.xlSrcRange, Source:=rng2, XlListObjectHasHeaders:=Excel.XlYesNoGuess.xlYes, TableStyleName:="TableStyleLight18")
                mappingTable.Name = ListObjectName
            Catch ex As Exception
            End Try

            If (format_data) Then
                AddinModule.CurrentInstance.FormatTitleCell(xl_rng.offset(1, 0))
            End If
        End With

    End Sub

    ''' <summary>
    ''' Prints through the general PrintDataTable at the active cell of a new, uniquely named sheet.
    ''' That call adds a blank row to the table. Screen updating is off while printing and is
    ''' restored in Finally even when an error is rethrown.
    ''' </summary>
    Public Sub PrintDataTableToNewSheet(ByRef dataTable As DataTable, ByVal sheetName As String)

        Dim _sheetName As String = GetFreeSheetName(sheetName)
        AddAndActivateNewSheet(_sheetName)

        Dim application As Excel._Application = AddinModule.CurrentInstance.ExcelApp
        Dim range As Excel.Range = application.ActiveCell

        Try
            application.ScreenUpdating = False

            PrintDataTable(dataTable, range)
            AddinModule.CurrentInstance.formatData()

        Catch ex As Exception
            Throw ex
        Finally
            If (Not application Is Nothing) Then application.ScreenUpdating = True
        End Try
    End Sub

    ''' <summary>
    ''' Returns "NA" for Nothing, empty text and, after trimming and upper-casing, "NA" or "N/A".
    ''' Any other input is returned unchanged and untrimmed. For example, " n/a " gives "NA" and "
    ''' 12.5" stays " 12.5".
    ''' </summary>
    Public Function HandleNumericData(data As String) As String
        ' When data is Nothing or empty, the left test is already true and OrElse skips the right
        ' side, so Trim is never called on Nothing.
        If Not (Not String.IsNullOrEmpty(data) AndAlso data.Trim.ToUpper <> "NA") OrElse data.Trim.ToUpper() = "N/A" Then Return "NA"
        Return data
    End Function

    ''' <summary>
    ''' Prints a DataTable to the currently selected worksheet.
    ''' </summary>
    ''' <param name="dataTable">DataTable to paste to the worksheet.</param>
    ''' <param name="range">Range/Cell where dataTable is printed.</param>
    ''' <param name="style">Style to be applied to the table.</param>
    Public Sub PrintDataTable(ByRef dataTable As DataTable, ByRef range As Excel.Range, Optional ByRef style As IRangeStyle = Nothing)
        'Check if parameters are correct
        If dataTable Is Nothing OrElse dataTable.Columns.Count < 1 Then
            Throw New Exception("ExportToExcel: Null or empty input table!" & vbLf)
        End If

        ' This changes the caller's table, which keeps the extra blank row after the call.
        dataTable = BlankRowAtEndDT(dataTable)

        AddinModule.SettingSelected = False
        PrintTableHeader(dataTable, range)
        PrintTableBody(dataTable, range.Offset(1, 0))

        Dim sheet As Excel.Worksheet = range.Worksheet

        ' The range spans the header row plus every data row, including the appended blank row.
        Dim targetRange = sheet.Range(range, range.Offset(dataTable.Rows.Count, dataTable.Columns.Count - 1))

        Try
            ' Auto-fit and style failures are ignored, so the data stays on the sheet even if
            ' formatting fails.
            targetRange.Columns.AutoFit()
        Catch ex As Exception
        End Try
        Try
            If style IsNot Nothing Then
                style.Apply(targetRange)
            End If
        Catch ex As Exception

        End Try
        ' The COM wrapper passed in is released here, so callers must not use that range object
        ' after this call.
        If Marshal.IsComObject(range) Then Marshal.ReleaseComObject(range)

    End Sub

    ''' <summary>
    ''' Prints the column names of a dataTable to range
    ''' </summary>
    ''' <param name="dataTable">Data table to be printed</param>
    ''' <param name="range">Startin cell to print datatable at</param>
    ''' <remarks></remarks>
    Private Sub PrintTableHeader(ByRef dataTable As DataTable, ByRef range As Excel.Range)
        ' Writes every column name into one row starting at range. A table with no columns writes
        ' nothing.
        Dim colCount As Integer = dataTable.Columns.Count

        Dim columnNames(colCount - 1) As Object

        If colCount <= 0 Then Exit Sub

        For i As Integer = 0 To (colCount - 1) Step 1
            columnNames(i) = dataTable.Columns(i).ColumnName
        Next

        Dim startCell = range
        Dim endCell = range.Offset(0, colCount - 1)

        AddinModule.CurrentInstance.ExcelApp.Range(startCell, endCell).Value2 = columnNames

    End Sub

    ''' <summary>
    ''' Prints the values of a dataTable to range
    ''' </summary>
    ''' <param name="dataTable">Data table to be printed</param>
    ''' <param name="range">Starting cell for the print operation</param>
    ''' <remarks></remarks>
    Private Sub PrintTableBody(ByRef dataTable As DataTable, ByRef range As Excel.Range)
        ' Writes all rows as text in one block assignment and then adds hyperlinks and column
        ' widths. A table with no rows returns before any of this.
        Dim colCount As Integer = dataTable.Columns.Count
        Dim rowCount As Integer = dataTable.Rows.Count

        If rowCount <= 0 Then Exit Sub
        ' VB array bounds are upper indexes, so the array has one spare row and column. The target
        ' range is exactly rowCount by colCount, and Excel writes only the matching top-left part.
        Dim data(rowCount, colCount) As Object
        Dim value As Object
        Dim sanitizedValue As String
        For row As Integer = 0 To (rowCount - 1)
            For column As Integer = 0 To (colCount - 1)
                value = dataTable.Rows(row)(column)
                If IsDBNull(value) OrElse value Is Nothing Then
                    sanitizedValue = ""
                Else
                    sanitizedValue = value.ToString
                End If
                ' Nulls become empty strings, and each CR or LF becomes a space so every value
                ' stays on one line. For example, "a" CR LF "b" becomes "a  b" with two spaces.
                data(row, column) = sanitizedValue.Replace(vbLf, " ").Replace(vbCr, " ")
            Next
        Next

        Dim startCell = range
        Dim endCell = range.Offset(rowCount - 1, colCount - 1)

        AddinModule.CurrentInstance.ExcelApp.Range(startCell, endCell).Value2 = data

        For row As Integer = 0 To (rowCount - 1)
            For column As Integer = 0 To (colCount - 1)
                ' Every entry read here was set above to a string, never Nothing, so StartsWith
                ' always has a value to test.
                Dim sVal As String = data(row, column)
                If sVal.StartsWith("http://", StringComparison.InvariantCultureIgnoreCase) OrElse sVal.StartsWith("https://", StringComparison.InvariantCultureIgnoreCase) Then
                    Dim linkCell As Excel.Range = startCell.Offset(row, column)
                    With linkCell
                        .Hyperlinks.Delete()
                        .Hyperlinks.Add(Anchor:=linkCell, Address:=sVal)
                    End With
                End If
            Next
        Next

        ' Set column width
        For column As Integer = 0 To (colCount - 1)
            With startCell.Offset(0, column).EntireColumn
                ' Only DateTime columns are auto-fitted. Other columns keep their widths.
                If dataTable.Columns(column).DataType Is GetType(DateTime) Then
                    .AutoFit()
                End If
            End With
        Next

    End Sub

    ''' <summary>
    ''' Rejects values that cannot be a symbol: blank text, "0", more than 50 characters after
    ''' trimming, text starting with "#" (such as Excel error text), and the placeholders
    ''' "Refreshing", "N/A" and "Please Refresh" in any case. For example, " msft " passes and
    ''' "#N/A" fails.
    ''' </summary>
    Public Function CheckSymbol(Symbol As String) As Boolean
        Try
            If String.IsNullOrWhiteSpace(Symbol) Then Return False

            Dim stockSymbol As String = Symbol.Trim

            If stockSymbol = "0" Then Return False

            If stockSymbol.Length > 50 Then Return False

            If stockSymbol.StartsWith("#") Then Return False

            If stockSymbol.Equals("Refreshing", StringComparison.OrdinalIgnoreCase) Then Return False
            If stockSymbol.Equals("N/A", StringComparison.OrdinalIgnoreCase) Then Return False
            If stockSymbol.Equals("Please Refresh", StringComparison.OrdinalIgnoreCase) Then Return False

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Places a picture one row below the XLL caller cell. The alt text is tied to the caller's
    ''' address, so a repeat call from the same cell replaces the earlier picture at the same
    ''' position and size.
    ''' </summary>
    Public Sub AddImage(ByRef imageStream As IO.Stream)
        Dim range As Excel.Range = DirectCast(XLLModule1.XLLContainer.GetCallerAddress(), Excel.Range)

        Dim offsetCell As Excel.Range = range.Offset(1, 0)

        Dim altText = String.Format("NorriRia/Image/{0}", range.Address())

        Dim iLeft As Single = offsetCell.Left
        Dim iTop As Single = offsetCell.Top
        ' -1 for width and height asks AddPicture to keep the image's own size. These defaults are
        ' used only when no earlier picture is found.
        Dim iWidth As Single = -1
        Dim iHeight As Single = -1

        ' The stream is copied from its current position into a temp file, because AddPicture
        ' takes a file path. The file name uses the current time in file-time units, which
        ' separates successive calls.
        Dim tempImagePath As String = IO.Path.Combine(IO.Path.GetTempPath(), String.Format("norriria_{0}.jpeg", Date.Now.ToFileTimeUtc))
        Using fs As New IO.FileStream(tempImagePath, System.IO.FileMode.Create)
            imageStream.CopyTo(fs)
        End Using

        ' Check if any other images have been added at this location
        With range.Worksheet
            For Each shape As Excel.Shape In .Shapes
                ' The old shape's position and size are taken before it is deleted, so a picture
                ' the user resized or moved keeps that layout after the refresh.
                If shape.AlternativeText = altText Then
                    iLeft = shape.Left
                    iTop = shape.Top
                    iWidth = shape.Width
                    iHeight = shape.Height

                    shape.Delete()
                End If
            Next

            ' Embedding instead of linking keeps the picture in the workbook, which is why the
            ' temp file can be deleted right after.
            Dim bLinkToFile As Integer = MsoTriState.msoFalse
            Dim bSaveWithDocument As Integer = MsoTriState.msoTrue

            Dim temp As Excel.Shape = .Shapes.AddPicture(tempImagePath, bLinkToFile, bSaveWithDocument, iLeft, iTop, iWidth, iHeight)

            temp.AlternativeText = altText

            IO.File.Delete(tempImagePath)

        End With
    End Sub

    ''' <summary>
    ''' Walks every sheet of the active workbook, not only the selection, and re-enters each formula
    ''' that contains "Stream". Errors are logged, and DisplayAlerts is turned on again in Finally.
    ''' </summary>
    Public Sub RefreshStreamFieldsForSelectedCell()

        Try
            With AddinModule.CurrentInstance.ExcelApp
                Try

                    Dim FormulaTrigger = "Stream"
                    If .ActiveWorkbook Is Nothing Then
                        Exit Sub
                    End If

                    If .ActiveWorkbook.Sheets.Count > 0 Then

                        For Each sheet As Object In .ActiveWorkbook.Sheets
                            .DisplayAlerts = False
                            Try
                                ' Limiting the replace to formula cells leaves constants alone.
                                ' SpecialCells throws when a sheet has no formulas, and that error
                                ' is ignored so the remaining sheets are still processed.
                                sheet.UsedRange.SpecialCells(Excel.XlCellType.xlCellTypeFormulas).Replace(FormulaTrigger, FormulaTrigger, Excel.XlLookAt.xlPart, Excel.XlSearchOrder.xlByRows, False, False, False)
                            Catch ex As Exception
                            End Try
                            .DisplayAlerts = True
                        Next

                    End If
                Catch ex As Exception
                    Logging.LogMessageToFile(ex)
                Finally

                    .DisplayAlerts = True

                End Try

            End With
        Catch ex As Exception

            Logging.LogMessageToFile(ex)

        End Try

    End Sub

    ''' <summary>
    ''' Same walk as RefreshStreamFieldsForSelectedCell, preceded by a full recalculation of all
    ''' open workbooks.
    ''' </summary>
    Public Sub RefreshStreamFields()

        Try
            With AddinModule.CurrentInstance.ExcelApp
                Try

                    Dim FormulaTrigger = "Stream"
                    ' CalculateFull runs before the null check, so it also runs when no workbook
                    ' is active.
                    .CalculateFull()
                    If .ActiveWorkbook Is Nothing Then
                        Exit Sub
                    End If

                    If .ActiveWorkbook.Sheets.Count > 0 Then

                        For Each sheet As Object In .ActiveWorkbook.Sheets
                            .DisplayAlerts = False
                            Try
                                sheet.UsedRange.SpecialCells(Excel.XlCellType.xlCellTypeFormulas).Replace(FormulaTrigger, FormulaTrigger, Excel.XlLookAt.xlPart, Excel.XlSearchOrder.xlByRows, False, False, False)
                            Catch ex As Exception
                            End Try
                            .DisplayAlerts = True
                        Next

                    End If
                Catch ex As Exception
                    Logging.LogMessageToFile(ex)
                Finally

                    .DisplayAlerts = True

                End Try

            End With
        Catch ex As Exception

            Logging.LogMessageToFile(ex)

        End Try

    End Sub

    ''' <summary>
    ''' Writes each sheet's formulas back to themselves so that all of them are entered again,
    ''' whatever text they contain. Errors are logged, and alerts are restored even on failure.
    ''' </summary>
    Public Sub RefreshFormulas()

        Try
            With AddinModule.CurrentInstance.ExcelApp
                Try

                    If .ActiveWorkbook Is Nothing Then
                        Exit Sub
                    End If

                    If .ActiveWorkbook.Sheets.Count > 0 Then

                        ' Alerts are turned off per sheet and back on after it, and the outer
                        ' Finally turns them on again if the loop stops early.
                        For Each sheet As Excel.Worksheet In .ActiveWorkbook.Sheets
                            .DisplayAlerts = False
                            Try
                                Dim count As Integer = sheet.UsedRange.Count
                                Dim x As Integer = 0
                                For Each currentArea As Excel.Range In sheet.UsedRange.SpecialCells(Excel.XlCellType.xlCellTypeFormulas).Areas
                                    ' Only formula cells are reassigned, one block of cells at a
                                    ' time, so constants keep their stored values. SpecialCells
                                    ' throws on a sheet with no formulas.
                                    currentArea.Formula = currentArea.Formula
                                Next
                            Catch ex As Exception
                            End Try
                            .DisplayAlerts = True
                        Next

                    End If
                Catch ex As Exception
                    Logging.LogMessageToFile(ex)
                Finally

                    .DisplayAlerts = True

                End Try

            End With
        Catch ex As Exception

            Logging.LogMessageToFile(ex)

        End Try

    End Sub


    ''' <summary>
    ''' Empty text, and also Nothing because VB compares Nothing equal to "", is shown as "ready".
    ''' </summary>
    Public Sub SetStatus(ByVal text As String)
        Try
            If (text = "") Then
                text = "ready"
            End If
            ' Text is written whenever an add-in instance exists. Any error is
            ' swallowed so a status update never breaks its caller.
            If (AddinModule.CurrentInstance IsNot Nothing) Then
                AddinModule.CurrentInstance.ExcelApp.StatusBar = text
            Else
            End If
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Fetches symbols from input cells of default market cell range.
    ''' </summary>
    ''' <returns>Array of string representing valid stock symbols</returns>
    Public Function GetStockSymbols() As String()
        ' Reads each cell of the current selection and keeps non-numeric values whose shown text
        ' is not empty and whose value is shorter than 12 characters. They are upper-cased, so
        ' "aapl" becomes "AAPL" and 123 is skipped.
        Dim FinalList As New List(Of String)

        Try
            For Each rng In AddinModule.CurrentInstance.ExcelApp.Selection
                If Not (IsNumeric(rng.value)) Then
                    If (rng.text <> "") Then
                        If Len(rng.value) < 12 Then
                            FinalList.Add(rng.value.ToUpper)
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            ' An error is logged, and the symbols gathered before it are still returned.
            Logging.LogMessageToFile(ex)
        End Try
        Return FinalList.ToArray
    End Function

    ''' <summary>
    ''' Accepts a single string or a two-dimensional array as passed from a worksheet range, and for
    ''' an array reads only its first column. Any other type gives an empty array. The argument must
    ''' not be Nothing, because GetType is called on it first.
    ''' </summary>
    Public Function GetStockSymbols(data As Object) As String()
        Dim symbols As New List(Of String)
        Dim objectName As String = data.GetType.Name
        If TypeOf data Is String Then
            symbols.Add(data.ToString.ToUpper)
        ElseIf TypeOf data Is Object(,) Then
            Dim temp = CType(data, Object(,))
            ' UBound without a dimension gives the upper bound of the first dimension, so the loop
            ' covers every row.
            For i = 0 To UBound(data)
                ' The null-conditional calls turn an empty array slot into Nothing, and the test
                ' below skips it instead of failing.
                Dim symbol As String = temp(i, 0)?.ToString?.ToUpper
                If Not String.IsNullOrEmpty(symbol) Then symbols.Add(symbol)
            Next
        End If
        Return symbols.ToArray
    End Function

End Module
