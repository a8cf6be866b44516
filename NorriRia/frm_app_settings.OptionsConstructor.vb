' Builds the settings form from the application options and password storage it receives, keeping
' both so the form's other members can use them.
Option Strict On
Imports System.Globalization
Imports NorriRia.Tools
Imports NorriRia.Common.NorriRia.Common.CloudStorage
Imports NorriRia.Common
Imports NorriRia.Common.NorriRia.Common
Imports Microsoft.Office.Interop
Imports NorriRia.MSN
Imports NorriRia.XLS
Imports AddinExpress.MSO
Imports System.Collections.Generic
Imports System.Runtime.Caching

Partial Public Class frm_app_settings
    Inherits DevExpress.XtraEditors.XtraForm


    ''' <summary>
    ''' A fixed en-US culture, so any formatting or parsing done with it gives the same result
    ''' whatever the machine's regional settings are.
    ''' </summary>
    Private ReadOnly _enUsCulture As New CultureInfo("en-US")


    Private ReadOnly _subscribedSymbol As New List(Of String)

    ''' <summary>
    ''' Runs InitializeComponent first so the form's controls exist, then stores both dependencies.
    ''' </summary>
    Public Sub New(applicationOptions As IApplicationOptions, passwordStorage As IPasswordStorage)
        InitializeComponent()
        _applicationOptions = applicationOptions
        _passwordStorage = passwordStorage
    End Sub

End Class
