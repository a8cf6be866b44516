' Declares the dashboard form; its Load handler is empty and adds nothing.
Imports NorriRia.Utilities

Public Class frm_portfolio_dashboard1

    Private Sub frm_portfolio_dashboard1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
