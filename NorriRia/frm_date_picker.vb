' Lets the user choose a date range, periodicity, sort order and which price fields to fetch for
' the tickers in the current selection, then downloads the data as CSV and writes it to a
' worksheet. On load the form sets defaults and closes itself if the selection holds no tickers or
' more than 40. On the button click it validates the inputs, may ask the user to confirm
' overwriting cells, and builds a request path from the choices. It then converts and sorts the
' Date column and prints the table. The master check box drives all six field boxes, and the set
' of checked fields decides which of two request paths is used.
Imports NorriRia.Common
Imports NorriRia.Common.DefaultSerializers
Imports NorriRia.NorriRiaForms.CustomdatarequestForms

Public Class frm_date_picker

    ''' <summary>
    ''' Returns False only when the overwrite warning is enabled, results go to the selection, and
    ''' the user answers No; in every other case the run proceeds.
    ''' </summary>
    Function CheckUserSetting() As Boolean
        If My.Settings.qm_show_data_replace_warning AndAlso My.Settings.DownloadedDataPlacement = "Selection" Then
            Dim answer As MsgBoxResult = MsgBox("This function will overwrite the cells below the active cell with results and there is no Undo. Do you wish to continue?" + vbNewLine + vbNewLine + "To disable this warning, go to NorriRia Settings > Data Sources > QuoteMedia and uncheck the warning option.", MsgBoxStyle.YesNo, "NorriRia")
            If answer = MsgBoxResult.No Then
                Return False
            End If
            Return True
        End If
        Return True
    End Function

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        ' All problems are gathered first so that one message box lists them together; if there is
        ' at least one, the run stops before any prompt or request.
        Dim errorList = GetValidationErrors()
        If errorList IsNot Nothing AndAlso errorList.Any() Then
            MsgBox(String.Join(Environment.NewLine, errorList), vbInformation, "NorriRia")
            Exit Sub
        End If

        Dim resultCheckUserSetting As Boolean = CheckUserSetting()
        If Not resultCheckUserSetting Then Exit Sub

        Dim startDateString As String = String.Format("{0:yyyy-MM-dd}", DateNavigator1.DateTime)
        Dim endDateString As String = String.Format("{0:yyyy-MM-dd}", DateNavigator2.DateTime)

        ' Hidden rather than closed so the controls can still be read while the request and sheet
        ' output run; the form is closed at the end whether or not they succeed.
        Me.Hide()

        Try
            Dim url As String
            Dim tickers = genericitems.CleanListOfStocks()
            ' With all six fields checked, the mult_periodicity path is used with no field list;
            ' otherwise mult_periodicity1 gets a letter code, so checking only open and close adds
            ' a trailing /oc.
            If IsAllOptionsSelected() Then
                url = $"{publicvars.mainurlforapisetting}mult_periodicity/from/{startDateString}/to/{endDateString}/{tickers}/{PeridiocityComboBoxEdit.EditValue}"
            Else
                'this means any options other than select all is checked.
                Dim temp As String = ""
                If CheckEdit1_open.Checked Then
                    temp = temp & "o"
                End If
                If CheckEdit2_high.Checked Then
                    temp = temp & "h"
                End If
                If CheckEdit3_low.Checked Then
                    temp = temp & "l"
                End If
                If CheckEdit4_close.Checked Then
                    temp = temp & "c"
                End If
                If CheckEdit5_volume.Checked Then
                    temp = temp & "v"
                End If
                If CheckEdit6_adjusted.Checked Then
                    temp = temp & "a"
                End If

                url = $"{publicvars.mainurlforapisetting}mult_periodicity1/from/{startDateString}/to/{endDateString}/{tickers}/{PeridiocityComboBoxEdit.EditValue}" & "/" & temp
            End If
            Dim dtResult As DataTable = WebRequestHelper.GetData(url, DefaultSerializers.CsvSerializer)

            ' The Date column is converted to DateTime so that the sort below orders rows by date
            ' rather than as text.
            Dim dtResultWithDateTime As DataTable = dtResult.ApplyTypeToColumnAndReturnNewDataTable(Of DateTime)("Date")

            Dim sortedDate As DataTable
            ' Index 0 of the radio group means ascending; any other index, including the default 1
            ' set on load, puts the newest dates first.
            If ShouldBeSortedAscending() Then
                sortedDate = DataTableExtensions.SortAscAndReturnSortedDataTable(dtResultWithDateTime, "Date")
            Else
                sortedDate = DataTableExtensions.SortDescAndReturnSortedDataTable(dtResultWithDateTime, "Date")
            End If
            Dim sheetName As String = GetSheetName(tickers, startDateString, endDateString)
            ExcelHelper.PrintDataTableWithSetting(sortedDate.DefaultView.ToTable(), sheetName, True)

        Catch ex As Exception
            ' Any failure in building the path, fetching, converting, sorting or printing ends
            ' here with one generic message.
            MsgBox("Please check your inputs.")
        End Try
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds a worksheet name within the 31-character limit. The yyyy-MM-dd suffix is 22
    ''' characters, so 31 - 22 - 5 leaves 4 for the tickers. For example, AAPL+MSFT becomes
    ''' AAPL_MSFT, is cut to AAPL, and yields a 26-character name.
    ''' </summary>
    Private Function GetSheetName(stocks As String, fromDate As String, toDate As String) As String
        Dim toAppend = $"_{fromDate}_{toDate}"
        Dim sheetNameAllowedLength = 31 - toAppend.Length - 5
        ' sheet name cannot contain some characters.
        Dim sheetName = stocks.Replace("+", "_").Replace(":", "_")
        If sheetName.Length > sheetNameAllowedLength Then
            sheetName = sheetName.Substring(0, sheetNameAllowedLength)
        End If
        Return $"{sheetName}{toAppend}"
    End Function

    Private Sub frm_date_picker_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            CheckEdit1_open.Checked = True
            CheckEdit2_high.Checked = True
            CheckEdit3_low.Checked = True
            CheckEdit4_close.Checked = True
            CheckEdit5_volume.Checked = True
            CheckEdit6_adjusted.Checked = True
            ' If this changes the master box, its CheckedChanged handler runs and sets the six
            ' field boxes again.
            CheckEdit1.Checked = True
            DateNavigator1.DateTime = Date.Today.AddYears(-1)
            DateNavigator2.DateTime = Date.Today
            RadioGroupDateSortOrder.SelectedIndex = 1
            ' The same count and limits are checked again on submit by GetValidationErrors.
            Dim i As Integer = genericitems.NumberOfUniqueSymbols(genericitems.CleanListOfStocks(), "+")
            If i > 40 Then
                MsgBox("Maximum of 40 Stocks allowed per call")
                Me.Close()
                Exit Sub
            End If
            If i = 0 Then
                MsgBox("Please select a cell with a ticker symbol first.", vbInformation, "NorriRia")
                Me.Close()
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox("Cannot run Custom Dates for the stocks.")
            Logging.LogMessageToFile(ex, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Checking or unchecking the master box forces all six field boxes to match it; unchecking it
    ''' therefore leaves no field selected, which validation rejects.
    ''' </summary>
    Private Sub CheckEdit1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckEdit1.CheckedChanged
        If CheckEdit1.Checked Then
            CheckEdit1_open.Checked = True
            CheckEdit2_high.Checked = True
            CheckEdit3_low.Checked = True
            CheckEdit4_close.Checked = True
            CheckEdit5_volume.Checked = True
            CheckEdit6_adjusted.Checked = True
        Else
            CheckEdit1_open.Checked = False
            CheckEdit2_high.Checked = False
            CheckEdit3_low.Checked = False
            CheckEdit4_close.Checked = False
            CheckEdit5_volume.Checked = False
            CheckEdit6_adjusted.Checked = False
        End If
    End Sub

    Private Sub ComboBoxEdit1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles PeridiocityComboBoxEdit.SelectedIndexChanged
        If PeridiocityComboBoxEdit.SelectedItem = "Minute" Then
            MsgBox("Minute is selected")
        End If
    End Sub

    Private Function ShouldBeSortedAscending() As Boolean
        Return RadioGroupDateSortOrder.SelectedIndex = 0
    End Function

    Private Function GetValidationErrors() As String()
        Dim errors = New List(Of String)()
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) Then
            errors.Add("Invalid License, please purchase your license from  <href=https://www.vendor.example/pricing/> NorriRia Pricing – One Plan</href> ")
        End If

        If Not CheckEdit1_open.Checked AndAlso Not CheckEdit2_high.Checked AndAlso Not CheckEdit3_low.Checked AndAlso Not CheckEdit4_close.Checked AndAlso Not CheckEdit5_volume.Checked AndAlso Not CheckEdit6_adjusted.Checked Then
            errors.Add("Atleast one datapoint needs to be checked.")
        End If

        Dim i As Integer = genericitems.NumberOfUniqueSymbols(genericitems.CleanListOfStocks(), "+")
        If i > 40 Then
            errors.Add("Maximum of 40 Stocks allowed per call")
        End If
        If i = 0 Then
            errors.Add("Please select a cell with a ticker symbol first.")
        End If

        ' Only the date parts are compared, so equal start and end dates pass.
        If DateNavigator1.DateTime.Date > DateNavigator2.DateTime.Date Then
            errors.Add("The start date has to be lower than the end date")
        End If
        If PeridiocityComboBoxEdit.EditValue = "Minutely" Then
            errors.Add("Please run =QM_GetIntradayDataOneMinutes() fuction for minute by minute data")
        End If
        Return errors.ToArray()
    End Function

    Private Function IsAllOptionsSelected() As Boolean
        ' True only when every field box is checked, whatever the state of the master box.
        Return CheckEdit1_open.Checked AndAlso CheckEdit2_high.Checked AndAlso CheckEdit3_low.Checked AndAlso CheckEdit4_close.Checked AndAlso CheckEdit5_volume.Checked AndAlso CheckEdit6_adjusted.Checked
    End Function

End Class
