Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

#Region " AddinExpress MSO  "
#Region "RibbonMenus "
#Region "ADXRibbonMenu AdxRibbonMenu25"

#End Region
#Region "ADXRibbonSplitButton AdxRibbonSplitButton23"

#End Region


#End Region
#Region "ADXRibbonMenu AdxRibbonMenu22"

#End Region
#Region "ADXRibbonSplitButton AdxRibbonSplitButton24"

#End Region
#End Region


#Region "ADXRibbonMenu AdxRibbonMenu23"

#End Region
#Region "ADXRibbonButton AdxRibbonButton4"

#End Region


#Region "ADXRibbonMenu AdxRibbonMenu26"

#End Region
#Region "ADXRibbonButton AdxRibbonButton3"

#End Region

    ''' <summary>
    ''' Private limits this Excel event source to AddinModule, so its workbook open and new workbook
    ''' handlers must sit in one of this class's partial files. Setting the field to Nothing, or to
    ''' another instance, moves any Handles-clause handlers off the old object.
    ''' </summary>
    Private WithEvents AdxExcelAppEvents1 As AddinExpress.MSO.ADXExcelAppEvents


#Region "ADXRibbonSplitButton AdxRibbonSplitButton15"

#End Region
#Region "ADXRibbonMenu AdxRibbonMenu31"

#End Region
#Region "ADXRibbonButton AdxRibbonButton8"



#End Region
#Region "ADXRibbonButton AdxRibbonButton12"

#End Region
#Region "ADXRibbonButton AdxRibbonButton17"

#End Region
#Region "ADXRibbonButton AdxRibbonButton166"

#End Region
#Region "ADXRibbonSplitButton AdxRibbonSplitButton16"

#End Region
#Region "ADXRibbonMenu AdxRibbonMenu32"

#End Region
#Region "ADXRibbonButton AdxRibbonButton167"

#End Region
#Region "ADXRibbonButton AdxRibbonButton168"

    ''' <summary>
    ''' Writes the header row that "Add Multiple" (AdxRibbonButton182) reads, at the active cell:
    ''' the columns ValidateTransactionRow checks, in its order.
    ''' </summary>
    Private Sub AdxRibbonButton168_OnClick_1(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton168.OnClick
        ' The Type3 check matches the one used for deleting transactions. In a single-line If,
        ' both statements after Then belong to the If, so Exit Sub runs only when the licence is
        ' invalid, and then nothing is written.
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Exit Sub
        ' The order must match the offsets ValidateTransactionRow checks. Price, Commission, Tax
        ' and Quantity land on +3 to +6, which must be numbers. Transaction Date lands on +7,
        ' Currency on +8 and Amount on +9. Inserting or reordering a header would put the
        ' validation out of line with the data.
        Dim headers = {"Portfolio Name", "Symbol", "Transaction Type", "Price", "Commission", "Tax", "Quantity", "Transaction Date", "Currency", "Amount"}
        ' Offset is relative to the active cell, so the ten headers run right along its row. For
        ' example, with B2 active they fill B2:K2.
        For i = 0 To headers.Length - 1
            ' Any existing content in those ten cells is overwritten without a prompt.
            ExcelApp.ActiveCell.Offset(0, i).Value = headers(i)
        Next
        ' The allowed values here repeat the lists in ValidateTransactionRow, so change both
        ' together. Type and currency are upper-cased before matching, so "buy" or "usd" also
        ' pass. IsValidDate also accepts single-digit months and days, such as 3/5/2020.
        MsgBox("Fill one transaction per row below these headers (Transaction Type: Buy, Sell, Split, Invest Dividend or Rights Issue; Transaction Date: MM/dd/yyyy; Currency: USD, CAD, EUR or GBP), then select the Portfolio Name cells and press Add Multiple.", vbInformation, "NorriRia")
    End Sub
#End Region
#Region "ADXRibbonButton AdxRibbonButton182"

#End Region
#Region "ADXRibbonButton AdxRibbonButton183"

#End Region
#Region "ADXRibbonButton AdxRibbonButton184"

#End Region
#Region "ADXRibbonButton AdxRibbonButton185"

#End Region
#Region "ADXRibbonSplitButton AdxRibbonSplitButton21"

#End Region
#Region "ADXRibbonMenu AdxRibbonMenu33"

#End Region
#Region "ADXRibbonButton AdxRibbonButton186"

#End Region
#Region "ADXRibbonButton AdxRibbonButton187"

#End Region
#Region "ADXRibbonButton AdxRibbonButton9"

#End Region
#Region "ADXRibbonButton AdxRibbonButton7"

#End Region
#Region "ADXRibbonButton AdxRibbonButton18"

#End Region
#Region "ADXRibbonSplitButton AdxRibbonSplitButton28"

#End Region
#Region "ADXRibbonMenu AdxRibbonMenu15"

#End Region
#Region "ADXRibbonButton AdxRibbonButton11"

#End Region
#Region "ADXRibbonButton AdxRibbonButton177"

#End Region
#Region "ADXRibbonButton AdxRibbonButton178"

#End Region
#Region "ADXRibbonButton AdxRibbonButton179"

#End Region
#Region "ADXRibbonButton AdxRibbonButton180"

#End Region
End Class
