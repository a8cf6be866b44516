' Two Excel ribbon handlers. The first extends a historical price table: it picks the target range
' from a remembered settings table or from the block around the selection, and rebuilds the ticker
' list from the header row. It then works out the missing span from the table's last date to today
' and requests those rows from the web API, anchored under the table, before sorting newest first
' and reformatting. The second copies the selection as a bitmap, saves it as a GIF in the temp
' folder and stores that path in a shared field. It then opens the social posting form, which can
' read the path back through the public getter.
Imports System.Runtime.InteropServices
Imports AddinExpress.MSO
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Imports System.IO
Imports System.Web.HttpUtility
Imports RestSharp
Imports Newtonsoft.Json

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    Private Sub AdxRibbonButton185_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton185.OnClick
        Dim xlApp As Object
        Try
            ' Stops before touching the workbook when the Type2 subscription check fails; msg is
            ' the shared text shown.
            If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) = True Then
                MsgBox(msg, vbSystemModal, "NorriRia")
                Exit Sub
            End If

            Dim SheetName
            xlApp = CurrentInstance.ExcelApp
            SheetName = xlApp.ActiveSheet.Name

            ' Screen updating is switched off while rows are sorted and inserted; the exit paths
            ' below turn it back on, and the Finally block repeats that.
            xlApp.ScreenUpdating = False
            xlApp.DisplayAlerts = False

            Dim RangeSelection As Range = xlApp.Selection.CurrentRegion
            ' A remembered settings or ask-settings table wins over the selection only when the
            ' active sheet is the one it was recorded on; otherwise the contiguous block around
            ' the selection is used.
            If SettingSelected = True And SheetName = SettingSlectionSheetName Then
                RangeSelection = tableRangeSetting
            Else
                If SettingAskSelected = True And SheetName = SettingAskSheetName Then
                    RangeSelection = tableRangeAskSetting
                Else
                    RangeSelection = xlApp.Selection.CurrentRegion
                End If
            End If



            Dim newmult_History As String = ""


            ' The table must have Date in its top-left cell and headers shaped like TICKER-field;
            ' any other layout sets the sentinel None and jumps to the shared rejection message.
            Try
                '*************************************************************
                '************** Extract the Tickers List *********************
                '*************************************************************
                If RangeSelection.Cells(1).Value <> "Date" Then
                    newmult_History = "None"
                    CurrentInstance.ExcelApp.ScreenUpdating = True
                    GoTo EndofCode
                End If


                Try
                    ' InStr returns 0 when there is no hyphen, and an error while reading the cell
                    ' is treated the same way.
                    If InStr(RangeSelection.Cells(1, 2).Value, "-") < 1 Then
                        newmult_History = "None"
                        CurrentInstance.ExcelApp.ScreenUpdating = True
                        GoTo EndofCode
                    End If
                Catch ex As Exception
                    newmult_History = "None"
                    CurrentInstance.ExcelApp.ScreenUpdating = True
                    GoTo EndofCode
                End Try



                Dim count_series As Integer = 0
                'Extract the existing tickers from the file and put them to a lit so that we can make historical calls and so on
                For Each cell In RangeSelection.Rows(1).cells
                    If cell.Value <> "Date" Then

                        Try
                            ' Keeps the part before the first hyphen, so headers AAPL-Close,
                            ' AAPL-Volume, MSFT-Close build +AAPL+AAPL+MSFT; a header whose value
                            ' cannot be split rejects the whole table.
                            newmult_History = newmult_History & "+" & cell.Value.split("-")(0)

                        Catch ex As Exception
                            newmult_History = "None"
                            CurrentInstance.ExcelApp.ScreenUpdating = True
                            GoTo EndofCode
                        End Try
                        count_series = count_series + 1
                    End If
                Next

                ' Drops the leading plus that the loop leaves.
                newmult_History = Right(newmult_History, Len(newmult_History) - 1)

                Dim newlistWeights As String = newmult_History

                ' Distinct removes repeated tickers, so AAPL+AAPL+MSFT is rejoined as AAPL+MSFT,
                ' the list that goes into the request path.
                Dim values = newlistWeights.Split("+").Distinct()
                Dim Res() As String = values.ToArray()

                newmult_History = ""

                For Each valx In Res
                    newmult_History = newmult_History & "+" & valx
                Next

                newmult_History = Right(newmult_History, Len(newmult_History) - 1)
                '*************************************************************
                '*************************************************************
                '*************************************************************

            Catch ex As Exception
                newmult_History = "None"
                CurrentInstance.ExcelApp.ScreenUpdating = True
            End Try



            '*************************************************************
            '*************************************************************
            '*************** Fix any additional tickers ******************
            '*********** that have been added, again minmizing data ******
            '*************************************************************
EndofCode:
            ' Shared exit for every None case; selecting the top-left cell shows the user which
            ' range was judged.
            If newmult_History = "None" Then
                MsgBox("The selected table does not seem to be a table that norriria can update regularly. Try a historical table produced by norriria or a table in exactly the same format.", MsgBoxStyle.Information, "NorriRia")
                RangeSelection.Cells(1).select
                CurrentInstance.ExcelApp.ScreenUpdating = True
                Exit Sub
            End If


            ' Comparing the bottom data row with the first data row reveals the sort order: an
            ' earlier bottom date means the table is newest first.
            Dim LastDayForPricestr As Object = RangeSelection.Cells(RangeSelection.Rows.Count, 1).value

            Dim LastDayForRow2 As Object = RangeSelection.Cells(2, 1).value


            'Bring the most current date to be at the top
            If LastDayForPricestr < LastDayForRow2 Then
                Dim LastDayVerify As Date
                ' Newest-first table, so the latest date is in row 2; if that date plus one day is
                ' today the handler stops without a request.
                LastDayVerify = DirectCast(LastDayForRow2, Date).AddDays(1)
                If LastDayVerify = Date.Today Then
                    MsgBox("The table is up to date. ", MsgBoxStyle.Information, "NorriRia")
                    xlApp.ScreenUpdating = True
                    Exit Sub
                End If
            Else
                Dim LastDayVerify As Date
                ' Oldest-first table, so the latest date is in the last row; the same one-day test
                ' applies, and otherwise the rows are sorted ascending.
                LastDayVerify = DirectCast(LastDayForPricestr, Date).AddDays(1)
                If LastDayVerify = Date.Today Then
                    MsgBox("The table is up to date. ", MsgBoxStyle.Information, "NorriRia")
                    xlApp.ScreenUpdating = True
                    Exit Sub
                End If
                ' Header:=xlYes keeps the header row in place while the rows are ordered by the
                ' Date column.
                RangeSelection.Sort(key1:=RangeSelection.Cells(2, 1), order1:=XlSortOrder.xlAscending, Header:=XlYesNoGuess.xlYes, Orientation:=XlSortOrientation.xlSortColumns)
            End If


            If LastDayForPricestr < LastDayForRow2 Then
                Dim LastCell_RangeSelection As String = ExcelApp.ActiveSheet.Range(RangeSelection.Cells(RangeSelection.Rows(1).row, RangeSelection.Columns(1).column).address & ":" & RangeSelection.Cells(RangeSelection.Rows.Count, RangeSelection.Columns(1).column).address).address

                Dim xy As Range = ExcelApp.ActiveWorkbook.ActiveSheet.Range(LastCell_RangeSelection)

                ' A newest-first table is also turned oldest first, so after this block the latest
                ' date sits in the bottom row, just above where new rows are written.
                RangeSelection.Sort(key1:=RangeSelection.Cells(2, 1), order1:=XlSortOrder.xlAscending, Header:=XlYesNoGuess.xlYes, Orientation:=XlSortOrientation.xlSortColumns)
            End If


            ' Read again after sorting, because the cells now hold different rows.
            LastDayForPricestr = RangeSelection.Cells(RangeSelection.Rows.Count, 1).value
            LastDayForRow2 = RangeSelection.Cells(2, 1).value

            Dim Todayx As Date
            Todayx = Date.Today
            ' A last date equal to today leaves nothing to fetch; the table is put back newest
            ' first before leaving.
            If LastDayForPricestr = Todayx Then
                MsgBox("The table is already updated.", MsgBoxStyle.Information, "NorriRia")
                RangeSelection.Sort(key1:=RangeSelection.Cells(2, 1), order1:=XlSortOrder.xlDescending, Header:=XlYesNoGuess.xlYes, Orientation:=XlSortOrientation.xlSortColumns)
                xlApp.ScreenUpdating = True
                Exit Sub
            End If


            ' Requests are capped at 40 distinct tickers, and a longer list ends the handler after
            ' the message.
            If newmult_History.Split("+").Count > 40 Then
                MsgBox("Maximum of 40 Stocks allowed per call", MsgBoxStyle.OkOnly + vbOKOnly, )
                Try
                    Throw New Exception("An exception has occurred.")
                Catch ex As Exception
                    xlApp.ScreenUpdating = True
                    Exit Sub
                End Try
            End If


            If newmult_History = "None" Then
                MsgBox("Please select a cell with a ticker symbol first.", MsgBoxStyle.Information, "NorriRia")
                xlApp.ScreenUpdating = True
                Exit Sub
            End If


            '*************************************************************
            '*************************************************************
            Dim DaStr As String = LastDayForPricestr.AddDays(1).Day
            Dim MoStr As String = LastDayForPricestr.AddDays(1).Month
            Dim YeStr As String = LastDayForPricestr.AddDays(1).Year


            Dim DaStr2 As String = Todayx.Day
            Dim MoStr2 As String = Todayx.Month
            Dim YeStr2 As String = Todayx.Year
            '*************************************************************
            '*************************************************************
            '*************************************************************

            Dim strfrom As String = YeStr & "-" & MoStr & "-" & DaStr
            ' Dates are joined as year-month-day without zero padding; a last row of day 9, month
            ' 3 gives a from part of Y-3-10, the day after it, and to is today in the same form.
            Dim strto As String = YeStr2 & "-" & MoStr2 & "-" & DaStr2
            '*************************************************************
            '*************************************************************
            '*************************************************************
            If strfrom = strto Then
                ' Equal only when the last row is yesterday, a case the one-day check above
                ' already stops.
                xlApp.ScreenUpdating = True
                Exit Sub
            End If

            ' Request path is the base URL, then mult_periodicity/from/{from}/to/{to}; the tickers
            ' and /daily are appended at the call.
            Dim mainstr As String = publicvars.mainurlforapisetting & "mult_periodicity/from/" & strfrom & "/to/" & strto
            Dim mainstr2 As String = publicvars.mainurlforapisetting & "mult_periodicity1/from/" & strfrom & "/to/" & strto

            Try
                ' Selects the first column of the table's last data row, anchoring the helper call
                ' to the bottom of the table.
                ExcelApp.ActiveSheet.range(RangeSelection.Address(ReferenceStyle:=Microsoft.Office.Interop.Excel.XlReferenceStyle.xlA1)).cells(RangeSelection.Rows.Count, 1).select

                CurrentInstance.get_url_value_no_header_no_format_below_selection(mainstr & "/" & newmult_History & "/daily")

                ' Resolved again because the selection's current region now includes the appended
                ' rows; a remembered settings range is reused as stored.
                If SettingSelected = True And SheetName = SettingSlectionSheetName Then
                    RangeSelection = tableRangeSetting
                Else
                    If SettingAskSelected = True And SheetName = SettingAskSheetName Then
                        RangeSelection = tableRangeAskSetting
                    Else
                        RangeSelection = xlApp.Selection.CurrentRegion
                    End If
                End If
                ' Back to newest first, then the whole table is reformatted.
                RangeSelection.Sort(key1:=RangeSelection.Cells(2, 1), order1:=XlSortOrder.xlDescending, Header:=XlYesNoGuess.xlYes, Orientation:=XlSortOrientation.xlSortColumns)
                formatDataRangeTable(RangeSelection)

                RangeSelection.Cells(2, 1).select
                xlApp.ScreenUpdating = True
            Catch ex As Exception
                MsgBox("Please check your inputs.", MsgBoxStyle.OkOnly + vbOKOnly, vbNullString)
                xlApp.ScreenUpdating = True
            End Try

        Catch ex As Exception
            MsgBox("Please check your inputs.", MsgBoxStyle.OkOnly + vbOKOnly, vbNullString)
        Finally
            ' Runs on every exit, including the Catch above, so Excel is never left with
            ' screen updating off.
            If Not xlApp Is Nothing Then
                xlApp.ScreenUpdating = True
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Handles both the button and the split button.
    ''' </summary>
    Private Sub AdxRibbonButton186_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton186.OnClick, AdxRibbonSplitButton21.OnClick
        Try
            If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) = True Then
                MsgBox(msg, vbSystemModal, "NorriRia")
                Exit Sub
            End If

            ' Fixed name in the add-in temp folder; if an old copy cannot be deleted, a name with
            ' eight characters of a new GUID avoids the clash.
            Dim mgif_save_path As String = Me.GetTempFolder & "\temp.gif"
            'Clean old file if exists
            If System.IO.File.Exists(mgif_save_path) Then
                Try
                    System.IO.File.Delete(mgif_save_path)
                Catch
                    mgif_save_path = Me.GetTempFolder & "\temp_" & System.Guid.NewGuid().ToString().Substring(0, 8) & ".gif"
                End Try
            End If

            ' Direct approach to get picture from Excel
            With ExcelApp
                ' Copy the selection as a picture
                .Selection.CopyPicture(XlPictureAppearance.xlScreen, XlCopyPictureFormat.xlBitmap)

                ' Get the image from clipboard
                Dim data As IDataObject = Clipboard.GetDataObject()
                ' CopyPicture with xlBitmap places a bitmap on the clipboard; without one, the
                ' handler reports the problem through the Catch below.
                If data IsNot Nothing AndAlso data.GetDataPresent(DataFormats.Bitmap) Then
                    ' Using disposes the image once it is saved, releasing the bitmap.
                    Using mychart As System.Drawing.Image = DirectCast(data.GetData(DataFormats.Bitmap, True), System.Drawing.Image)

                    ' Save the image directly
                    If mychart IsNot Nothing Then
                        ' Written in GIF format and its path kept in twt_image_path, where the
                        ' posting form reads it through twt_get_image_path.
                        mychart.Save(mgif_save_path, Imaging.ImageFormat.Gif)
                        twt_image_path = mgif_save_path

                        ' Verify file was saved
                        If Not System.IO.File.Exists(mgif_save_path) Then
                            Throw New Exception("Failed to save image file.")
                        End If

                        Debug.WriteLine("Image saved successfully to: " & mgif_save_path)
                    Else
                        Throw New Exception("Failed to get image from clipboard.")
                    End If
                    End Using
                Else
                    Throw New Exception("Clipboard does not contain an image. Please select and copy content first.")
                End If
            End With

            ' Show the form
            publicvars.which_social_media = "Twitter"
            ' which_social_media is set first so the form knows its target; Show is modeless, so
            ' the handler returns while the form stays open.
            Dim aa = New frm_text_social()
            aa.Show()

        Catch ex As Exception
            ' Every failure, including the exceptions thrown above, ends here with its message
            ' shown.
            MsgBox("Error preparing image: " & ex.Message, vbSystemModal, "NorriRia")
        End Try
    End Sub


    ''' <summary>
    ''' Returns the path stored by the image handler's most recent successful save.
    ''' </summary>
    Public Function twt_get_image_path() As String
        Return twt_image_path
    End Function

End Class
