''' <summary>
''' The splash screen the forms' SplashScreenManager shows while they load.
''' </summary>
Public Class DefaultSplashScreen
    Inherits DevExpress.XtraSplashScreen.SplashScreen
End Class
