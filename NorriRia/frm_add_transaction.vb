' Collects one portfolio transaction from the current user and stores it as a row in
' p_transaction_detail. On load, the portfolio list is filled with the names of that user's
' portfolios. Any change to quantity, price, commission or tax recomputes the amount through
' runTotal, and some transaction types force the fees to zero. The save button checks that the
' fields are filled, looks up the currency, transaction type and portfolio ids with three separate
' queries, and then inserts the row.
Imports DevExpress.XtraEditors
Public Class frm_add_transaction

    Private Sub frm_add_transaction_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        Dim dts As DataTable
        ' Single quotes in the saved user name are doubled, so a name with an apostrophe still
        ' matches inside the quoted SQL literal.
        Dim sql As String = "select p.portfolio_name from p_user_portfolio_detail as p , user_detail  as ud  where ud.user_id=p.user_id and ud.user_name='" & Replace(My.Settings.UserName, "'", "''") & "';"

        dts = AddinModule.CurrentInstance.ReturnDBDataTable_local(sql, False, Nothing, "")
        PortfolioTextEdit.Properties.DataSource = dts
    End Sub


    ''' <summary>
    ''' This handler and the commission, tax and price handlers all recompute the amount, so it
    ''' follows every edit.
    ''' </summary>
    Private Sub QuantiyTextEdit_EditValueChanged(sender As Object, e As EventArgs) Handles QuantiyTextEdit.EditValueChanged
        On Error Resume Next
        runTotal()
    End Sub

    Sub runTotal()
        On Error Resume Next
        ' For example, quantity 10, price 5, commission 2 and tax 1 give 10 * 5 + 2 + 1 = 53. If a
        ' field is empty or not numeric, the statement fails, On Error Resume Next skips it, and
        ' the amount keeps its previous value.
        AmountTextEdit.EditValue = (QuantiyTextEdit.EditValue * PriceTextEdit.EditValue) + CommissionTextEdit.EditValue + TaxTextEdit.EditValue
    End Sub

    Private Sub ComboBoxEdit3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxEdit3.SelectedIndexChanged
        On Error Resume Next
        ' For these three types, tax and commission are zeroed and locked, so the amount is just
        ' quantity times price. Setting their values also fires their own change handlers, which
        ' recompute the amount too.
        If ComboBoxEdit3.EditValue = "Invest Dividend" Or ComboBoxEdit3.EditValue = "Rights Issue" Or ComboBoxEdit3.EditValue = "Split" Then
            TaxTextEdit.Enabled = False
            TaxTextEdit.EditValue = 0
            CommissionTextEdit.Enabled = False
            CommissionTextEdit.EditValue = 0
            runTotal()
        Else
            TaxTextEdit.Enabled = True
            CommissionTextEdit.Enabled = True
        End If
        runTotal()

    End Sub

    Private Sub CommissionTextEdit_EditValueChanged(sender As Object, e As EventArgs) Handles CommissionTextEdit.EditValueChanged
        On Error Resume Next
        runTotal()
    End Sub

    Private Sub TaxTextEdit_EditValueChanged(sender As Object, e As EventArgs) Handles TaxTextEdit.EditValueChanged
        On Error Resume Next
        runTotal()
    End Sub

    Private Sub PriceTextEdit_EditValueChanged(sender As Object, e As EventArgs) Handles PriceTextEdit.EditValueChanged
        On Error Resume Next
        runTotal()
    End Sub

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        Dim strDate As String
        Dim strDay As String = AddinModule.CurrentInstance.ZeroAdded(Date.Today.Day.ToString)
        Dim strMonth As String = AddinModule.CurrentInstance.ZeroAdded(Date.Today.Month.ToString)
        Dim strYear As String = Date.Today.Year.ToString
        strDate = strYear & strMonth & strDay
        ' strDate ends up as today's Unix timestamp, which is written to both created_date and
        ' updated_date.
        strDate = XLLModule1.XLLContainer.DateTimeToUnixTimestamp(Today())
        Try
            ' If any required field is empty, nothing is inserted and the user sees a prompt
            ' instead.
            If ComboBoxEdit2.SelectedItem <> "" And ComboBoxEdit3.SelectedItem <> Nothing And CommissionTextEdit.Text <> Nothing And PriceTextEdit.Text <> Nothing And QuantiyTextEdit.Text <> Nothing And TaxTextEdit.Text <> Nothing And PortfolioTextEdit.Text <> Nothing And DateDateEdit.Text <> Nothing Then

                Dim str As String = ""
                Dim currency_id As String = ""
                Dim sql As Object
                sql = "select currency_id from currency_detail where base_currency='" & Replace(ComboBoxEdit2.EditValue & "", "'", "''") & "'"
                ' The returned id is concatenated unquoted into the INSERT, as are the type and
                ' portfolio ids below.
                currency_id = AddinModule.CurrentInstance.RunDBReturnValue_local(sql, "")

                Dim transaction_type_id As String = ""
                Dim sql1 As String = "select transaction_type_id from p_transaction_type_detail where transaction_type='" & Replace(ComboBoxEdit3.EditValue & "", "'", "''") & "'"
                transaction_type_id = AddinModule.CurrentInstance.RunDBReturnValue_local(sql1, "")

                Dim user_portfolio_id As String = ""
                ' Only the first row with this portfolio name for the current user is used.
                Dim sql2 As String = "Select p.user_portfolio_id from p_user_portfolio_detail as p , user_detail as ud where ud.user_id=p.user_id and ud.user_name='" & Replace(My.Settings.UserName, "'", "''") & "' and p.portfolio_name='" & Replace(PortfolioTextEdit.EditValue & "", "'", "''") & "' Limit 1;"
                user_portfolio_id = AddinModule.CurrentInstance.RunDBReturnValue_local(sql2, "")

                ' The chosen transaction date is stored as a Unix timestamp in transaction_date,
                ' separate from the creation time.
                Dim snappedtime As Integer = XLLModule1.XLLContainer.DateTimeToUnixTimestamp(DateDateEdit.EditValue)

                ' Numbers are formatted with the invariant culture, so the decimal separator is
                ' always a period. For example, 12,5 entered under a comma locale is written as
                ' 12.5.
                str = "INSERT INTO p_transaction_detail(user_portfolio_id, currency_id, transaction_type_id, ticker_symbol, buyorsellprice,commission, tax, amount, created_date, updated_date, quantity, transaction_date) VALUES (" & user_portfolio_id & ", " & currency_id & ", " & transaction_type_id & ",'" & Replace(SymbolTextEdit.EditValue & "", "'", "''") & "'," & CDbl(PriceTextEdit.EditValue).ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & CDbl(CommissionTextEdit.EditValue).ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & CDbl(TaxTextEdit.EditValue).ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & CDbl(AmountTextEdit.EditValue).ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & strDate & ", " & strDate & "," & CDbl(QuantiyTextEdit.EditValue).ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & snappedtime & ")"
                AddinModule.CurrentInstance.RunDB_local(str, "")
            Else
                MsgBox("Check values...", MsgBoxStyle.SystemModal, "NorriRia")
                Exit Sub
            End If
            ' This is reached only if the lookups and the insert threw no exception; otherwise the
            ' Catch shows the error message.
            MsgBox("Added new Transaction")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub
End Class
