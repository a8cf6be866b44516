' Validates and deletes rows of a transaction table on the active Excel sheet.
' delete_transactions_Click takes one selected column of numeric transaction IDs. For each ID it
' runs a scalar query to check that the ID belongs to the current user's portfolios, then deletes
' it and colors the cell. ValidateTransactionRow walks ten adjacent cells of one row, using
' CellType to classify each cell and ExistInList and IsValidDate for value checks; it colors bad
' cells and clears good ones. Both routines depend on CellType judging only the top-left cell of
' the range it is given.
Imports Excel = Microsoft.Office.Interop.Excel

Imports Microsoft.VisualBasic

Imports System
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Globalization

Imports AddinExpress.RTD
Imports AddinExpress.MSO
Imports AddinExpress.XL


Imports Tweetinvi
Imports NorriRia.MXLConstants
Imports NorriRia.Utilities
Imports NorriRia.Common

Partial Public Class AddinModule
    Inherits ADXAddinModule

    Private Sub delete_transactions_Click(ByVal sender As Object)
        ' Returns before any selection or database work when the Type3 subscription check fails.
        If (Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3)) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If
        ' A selection spanning more than one column is refused outright, but any number of rows in
        ' that one column is allowed.
        If ExcelApp.Selection.columns.count <> 1 Then
            MsgBox("Select only one column which is the first column of the transaction table. ")
            Exit Sub
        End If

        ' CellType inspects only the top-left cell, so a numeric first cell lets the whole
        ' selection through even if later cells hold text or are blank.
        If CellType(ExcelApp.Selection) <> "Value" Then
            MsgBox("Please select cells in the column Transaction ID only.")
            Exit Sub
        End If

        Dim tID As String
        Try
            For Each c As Object In ExcelApp.Selection
                ' Single quotes in each ID are doubled before it goes into the SQL literal. The
                ' lookup only considers portfolios whose user_id matches My.Settings.UserID, so an
                ' ID held in another user's portfolio finds no row.
                tID = "SELECT top 1 transaction_id FROM [norriria].[dbo].[p_transaction_detail] where transaction_id = '" & Replace(CStr(c.value), "'", "''") & "' and user_portfolio_id in ( select user_portfolio_id from p_user_portfolio_detail where user_id='" & Replace(CStr(My.Settings.UserID), "'", "''") & "');"
                Dim existingID As Integer = RunDBScalarInt(tID, "")
                If existingID > 1 Then
                    ' This delete filters on transaction_id alone, so the restriction to the
                    ' current user's portfolios comes only from the lookup above.
                    tID = "delete from norriria.dbo.p_transaction_detail where transaction_id='" & Replace(CStr(c.Value), "'", "''") & "'"
                    Try
                        RunDB(tID, "")
                        ' Color index 35 is the green the closing message refers to. A cell is
                        ' colored only when RunDB returns without throwing; a failed delete is
                        ' swallowed, so the loop moves on and that cell stays uncolored.
                        c.interior.colorindex = 35


                    Catch ex As Exception

                    End Try
                End If
            Next
            ' Shown after the loop whatever the number of deletions, so the green cells are the
            ' only record of which IDs were removed.
            MsgBox("The transactions marked in Green were deleted.", vbSystemModal, "NorriRia")
        Catch ex As Exception
            ' An error outside the inner delete, such as in the lookup or CStr on an error value,
            ' ends the loop at that cell. Earlier deletions remain, and later cells are not
            ' processed.
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Classifies a range by its top-left cell as Text, Logical, Error, Date, Time, Value or
    ''' Unknown; callers compare the returned string.
    ''' </summary>
    Function CellType(ByVal pRange As Excel.Range) As String
        Dim sCellVal As String

        ' Range("A1") taken relative to pRange yields its own top-left cell, so a multi-cell range
        ' is judged by its first cell only.
        pRange = pRange.Range("A1")
        ' A blank cell passes none of the checks below and stays Unknown, so callers that require
        ' Text or Value treat blanks as invalid.
        sCellVal = "Unknown"




        If ExcelApp.WorksheetFunction.IsText(pRange) = True Then    ' Text
            sCellVal = "Text"

        ElseIf ExcelApp.WorksheetFunction.IsLogical(pRange) = True Then    ' Logical
            sCellVal = "Logical"

        ElseIf ExcelApp.WorksheetFunction.IsErr(pRange) = True Then    ' Error
            sCellVal = "Error"

        ElseIf InStr(pRange.Text, "/") <> 0 AndAlso
            ExcelApp.WorksheetFunction.IsError(
                DateValue(pRange.Text)) = False Then    ' Date
            ' Reached when the displayed text contains a slash and DateValue parses it. This test
            ' sits before IsNumber because Excel stores dates as serial numbers, so a date cell
            ' would otherwise come out as Value.
            sCellVal = "Date"

        ElseIf InStr(1, pRange.Text, ":") <> 0 AndAlso _
               ExcelApp.WorksheetFunction.IsError(TimeValue(pRange.Text)) = False Then    ' Time
            ' Comes before IsNumber for the same reason: a time cell shows a colon in its text but
            ' holds a number underneath.
            sCellVal = "Time"

        ElseIf ExcelApp.WorksheetFunction.IsNumber(pRange) = True Then    ' Value
            ' A number ends here only when its displayed text has neither a slash nor a colon, or
            ' does not parse as a date or time; a cell showing 12.5 is Value.
            sCellVal = "Value"

        End If

        CellType = sCellVal


    End Function

    ''' <summary>
    ''' Upper-cases only the value being checked, not the list, so lists must hold upper-case
    ''' entries: "Sell" becomes "SELL" and matches, while a lower-case list entry could never match.
    ''' </summary>
    Function ExistInList(ByVal myList As List(Of String), ByVal ValueToCheck As String) As Boolean
        ExistInList = False
        If myList.Contains(ValueToCheck.ToUpper) Then
            ExistInList = True
        Else
            ExistInList = False
        End If

    End Function

    ''' <summary>
    ''' Accepts a month, then a day, then a four-digit year, with one or two digits for month and
    ''' day, parsed in the invariant culture. TryParseExact returns False, rather than throwing, for
    ''' text that fits none of the four patterns or names an impossible date such as month 13.
    ''' </summary>
    Function IsValidDate(ByVal dateString As String) As Boolean
        Dim dateFormats() = {"M/d/yyyy", "M/dd/yyyy", "MM/d/yyyy", "MM/dd/yyyy"}
        Try
            Dim myDate As Date
            IsValidDate = Date.TryParseExact(dateString, dateFormats, System.Globalization.CultureInfo.InvariantCulture,
                               Globalization.DateTimeStyles.None, myDate)
        Catch fe As FormatException
            IsValidDate = False
        End Try
    End Function

    ''' <summary>
    ''' Checks ten adjacent cells on the active sheet starting at columnNumber: portfolio, symbol,
    ''' transaction type, four numeric cells, a date, a currency and a final numeric cell. Each
    ''' check sits inside the previous one's success branch, so validation stops at the first
    ''' failing cell, colored with index 45. Cells after it keep whatever color they already had.
    ''' </summary>
    Public Function ValidateTransactionRow(ByVal rowNumber As Integer, ByVal columnNumber As Integer) As Boolean

        ' Starts True and is set False only by a failing check, so the True assigned at the
        ' deepest success branch merely restates it.
        ValidateTransactionRow = True

        ' A wrong cell type only highlights the cell. Message boxes appear solely for the
        ' portfolio, symbol, transaction type and date format checks.
        If CellType(ExcelApp.Cells(rowNumber, columnNumber)) <> "Text" Then
            ExcelApp.Cells(rowNumber, columnNumber).interior.colorindex = 45
            ValidateTransactionRow = False
        Else
            ' Portfolio_Exists is called only once the cell is known to hold text; a miss shows a
            ' message and returns at once.
            If Portfolio_Exists(ExcelApp.Cells(rowNumber, columnNumber).Value) = False Then
                ExcelApp.Cells(rowNumber, columnNumber).interior.colorindex = 45
                MsgBox("This portfolio does not seem to be a valid portfolio. Please check again.", vbSystemModal, "NorriRia")
                ValidateTransactionRow = False
                Exit Function
            Else
                ExcelApp.Cells(rowNumber, columnNumber).interior.colorindex = Excel.XlColorIndex.xlColorIndexNone
            End If




            'check symbol validity;
            If CellType(ExcelApp.Cells(rowNumber, columnNumber + 1)) <> "Text" Then
                ExcelApp.Cells(rowNumber, columnNumber + 1).interior.colorindex = 45
                ValidateTransactionRow = False
            Else
                If Symbol_Exists_for_portfolios(ExcelApp.Cells(rowNumber, columnNumber + 1).Value) = False Then
                    ExcelApp.Cells(rowNumber, columnNumber + 1).interior.colorindex = 45
                    MsgBox("Symbol " & ExcelApp.Cells(rowNumber, columnNumber + 1).Value &
                           " is not supported for portfolio management. Please try some other symbol.",
                           vbSystemModal,
                           "NorriRia")
                    ValidateTransactionRow = False
                    Exit Function
                Else
                    ExcelApp.Cells(rowNumber, columnNumber + 1).interior.colorindex = Excel.XlColorIndex.xlColorIndexNone
                End If

                If CellType(ExcelApp.Cells(rowNumber, columnNumber + 2)) <> "Text" Then
                    ExcelApp.Cells(rowNumber, columnNumber + 2).interior.colorindex = 45
                    ValidateTransactionRow = False
                Else
                    ' ExistInList upper-cases the cell value, so "buy" or "Invest dividend" are
                    ' accepted; entries here must stay upper case.
                    Dim list As New List(Of String) From {"BUY", "SELL", "SPLIT", "INVEST DIVIDEND", "RIGHTS ISSUE"}
                    If ExistInList(list, ExcelApp.Cells(rowNumber, columnNumber + 2).Value) = False Then
                        ExcelApp.Cells(rowNumber, columnNumber + 2).interior.colorindex = 45
                        MsgBox(
                            "Transaction Types can only be Buy, Sell, Split, Invest Dividend, and Rights Issue.",
                            vbSystemModal,
                            "NorriRia")
                        ValidateTransactionRow = False
                        Exit Function
                    Else
                        ExcelApp.Cells(rowNumber, columnNumber + 2).interior.colorindex = Excel.XlColorIndex.xlColorIndexNone
                    End If
                    ' Columns +3 through +6 must each be numeric by CellType. A formatted date or
                    ' time in one of them fails, because CellType reports Date or Time before
                    ' Value.
                    If CellType(ExcelApp.Cells(rowNumber, columnNumber + 3)) <> "Value" Then
                        ExcelApp.Cells(rowNumber, columnNumber + 3).interior.colorindex = 45
                        ValidateTransactionRow = False
                    Else
                        ExcelApp.Cells(rowNumber, columnNumber + 3).interior.colorindex = Excel.XlColorIndex.xlColorIndexNone
                        If CellType(ExcelApp.Cells(rowNumber, columnNumber + 4)) <> "Value" Then
                            ExcelApp.Cells(rowNumber, columnNumber + 4).interior.colorindex = 45
                            ValidateTransactionRow = False
                        Else
                            ExcelApp.Cells(rowNumber, columnNumber + 4).interior.colorindex = Excel.XlColorIndex.
                                xlColorIndexNone

                            If CellType(ExcelApp.Cells(rowNumber, columnNumber + 5)) <> "Value" Then
                                ExcelApp.Cells(rowNumber, columnNumber + 5).interior.colorindex = 45
                                ValidateTransactionRow = False
                            Else
                                ExcelApp.Cells(rowNumber, columnNumber + 5).interior.colorindex =
                                    Excel.XlColorIndex.xlColorIndexNone
                                If CellType(ExcelApp.Cells(rowNumber, columnNumber + 6)) <> "Value" Then
                                    ExcelApp.Cells(rowNumber, columnNumber + 6).interior.colorindex = 45
                                    ValidateTransactionRow = False

                                Else
                                    ExcelApp.Cells(rowNumber, columnNumber + 6).interior.colorindex =
                                        Excel.XlColorIndex.xlColorIndexNone

                                    ' Two stages: CellType only needs a slash and text that
                                    ' DateValue parses, while IsValidDate further requires one of
                                    ' its month-first patterns, so the format message can appear
                                    ' only in the second stage.
                                    If CellType(ExcelApp.Cells(rowNumber, columnNumber + 7)) <> "Date" Then
                                        ExcelApp.Cells(rowNumber, columnNumber + 7).interior.colorindex = 45
                                        ValidateTransactionRow = False
                                    Else
                                        If IsValidDate(ExcelApp.Cells(rowNumber, columnNumber + 7).Value) = False _
                                            Then
                                            ExcelApp.Cells(rowNumber, columnNumber + 7).interior.colorindex = 45
                                            MsgBox(
                                        "The date format does not seem to be in MM/dd/YYYY, please enter date in this format to continue",
                                        vbSystemModal,
                                        "NorriRia")
                                            ValidateTransactionRow = False
                                        Else
                                            ExcelApp.Cells(rowNumber, columnNumber + 7).interior.colorindex =
                                                Excel.XlColorIndex.xlColorIndexNone
                                            If CellType(ExcelApp.Cells(rowNumber, columnNumber + 8)) <> "Text" Then
                                                ExcelApp.Cells(rowNumber, columnNumber + 8).interior.colorindex = 45
                                                ValidateTransactionRow = False
                                            Else
                                                ' Only these four codes pass. A currency failure
                                                ' colors the cell but shows no message.
                                                Dim currencyList As New List(Of String) From {"USD", "CAD", "EUR", "GBP"}
                                                If ExistInList(currencyList, ExcelApp.Cells(rowNumber, columnNumber + 8).Value) = False _
                                                    Then
                                                    ExcelApp.Cells(rowNumber, columnNumber + 8).interior.colorindex = 45
                                                    ValidateTransactionRow = False
                                                Else
                                                    ExcelApp.Cells(rowNumber, columnNumber + 8).interior.colorindex =
                                                        Excel.XlColorIndex.xlColorIndexNone
                                                    ' The tenth cell, columnNumber + 9, is the last one
                                                    ' checked. Reaching its success branch means every
                                                    ' earlier cell passed and had its color cleared.
                                                    If CellType(ExcelApp.Cells(rowNumber, columnNumber + 9)) <> "Value" _
                                                        Then
                                                        ExcelApp.Cells(rowNumber, columnNumber + 9).interior.colorindex = 45
                                                        ValidateTransactionRow = False
                                                    Else
                                                        ExcelApp.Cells(rowNumber, columnNumber + 9).interior.colorindex =
                                                            Excel.XlColorIndex.xlColorIndexNone
                                                        ValidateTransactionRow = True
                                                    End If
                                                End If
                                            End If

                                        End If

                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

    End Function


End Class
