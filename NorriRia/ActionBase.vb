''' <summary>
''' Base for actions: Run checks the license first and shows its error box if invalid; otherwise it
''' calls the subclass's PerformAction, logging any exception and showing a generic message instead
''' of rethrowing.
''' </summary>
Public MustInherit Class ActionBase
   Implements IAction

   Protected Sub New()
   End Sub
   Public Sub Run() Implements IAction.Run
      If Not Licensing.IsLicenseValid() Then
         Licensing.ShowErrorMessageBox()
         Return
      End If

      Try
         PerformAction()
      Catch ex As Exception
         Logging.LogMessageToFile(ex, Nothing)
         MsgBox($"An unexpected error occurred.{Environment.NewLine}NorriRia cannot perform the action right now.{Environment.NewLine}Please contact support@example.com")
      End Try
   End Sub
   Protected MustOverride Sub PerformAction()
End Class
