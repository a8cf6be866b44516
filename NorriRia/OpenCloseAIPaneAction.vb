' Toggles the add-in's chat task pane and loads a URL or a local file into its web view.
' PerformAction, reached through ActionBase.Run, picks one of four cases from the pane's
' visibility, its region state and the requested path compared with the shared CurrentPath.
' IsInitialized and CurrentPath are Shared, so each new action sees what the previous one loaded.
' The close-button handler clears CurrentPath, so the next open reloads the content.
Imports System.Text.RegularExpressions
Imports System.IO
Imports AddinExpress.Extensions
Imports AddinExpress.XL

Public Class OpenCloseAIPaneAction
    Inherits ActionBase

    ''' <summary>
    ''' Shared so the width and close handler are set once for all instances; the handler is bound
    ''' to whichever instance ran first.
    ''' </summary>
    Private Shared Property IsInitialized As Boolean = False
    Private ReadOnly _path As String ' This is where we store the requested path
    ''' <summary>
    ''' Path currently shown in the pane; Nothing after the pane is hidden or closed.
    ''' </summary>
    Private Shared Property CurrentPath As String = Nothing

    ' Constructor
    Public Sub New(Optional path As String = Nothing)
        _path = path
        Debug.WriteLine($"OpenCloseAIPaneAction created with path: {_path}")

    End Sub

    Protected Overrides Sub PerformAction()
        Debug.WriteLine($"PerformAction started. Current path: {CurrentPath}, New path: {_path}")

        Dim instance = TryCast(AddinModule.CurrentInstance.AdxExcelTaskPanesCollectionItemChatGpt.TaskPaneInstance, ChatgptTaskPane)
        If instance Is Nothing Then
            Debug.WriteLine("TaskPane instance is null, unable to proceed")
            Return
        End If

        ' Ensure event handler for ADXCloseButtonClick is only added once
        If Not IsInitialized Then
            instance.Width = 750
            AddHandler instance.ADXCloseButtonClick, AddressOf OnTaskPaneCloseButtonClick
            IsInitialized = True
            Debug.WriteLine("Initialized TaskPane")
        End If

        ' Toggle local pane visibility or update content based on path
        If Not instance.Visible Then
            Debug.WriteLine("TaskPane not visible, showing it")
            ChatgptTaskPane.IsVisible = True
            instance.Show()
            instance.Activate()
            instance.RegionState = ADXRegionState.Normal
            LoadContent(instance, _path)
            CurrentPath = _path
        ElseIf _path IsNot Nothing AndAlso _path <> CurrentPath Then
            Debug.WriteLine($"Switching content from {CurrentPath} to {_path}")
            LoadContent(instance, _path)
            instance.Activate()
            CurrentPath = _path
        ElseIf instance.RegionState = ADXRegionState.Hidden OrElse instance.RegionState = ADXRegionState.Minimized Then
            Debug.WriteLine("TaskPane minimized or hidden, normalizing")
            instance.RegionState = ADXRegionState.Normal
            ChatgptTaskPane.IsVisible = True
            instance.Activate()
        Else
            Debug.WriteLine("Hiding TaskPane")
            instance.Hide()
            ChatgptTaskPane.IsVisible = False
            CurrentPath = Nothing
        End If
        Debug.WriteLine("PerformAction completed")
    End Sub

    ' Handler for TaskPane close event
    Private Sub OnTaskPaneCloseButtonClick(ByVal sender As Object, ByVal e As ADXCloseButtonClickEventArgs)
        Debug.WriteLine("Close button clicked")
        ChatgptTaskPane.IsVisible = False
        CurrentPath = Nothing
    End Sub

    ' Method to load URL or local file into the WebView
    Private Sub LoadContent(instance As ChatgptTaskPane, path As String)
        If instance.WebView1 Is Nothing Then
            Debug.WriteLine("WebView1 is not initialized.")
            Return
        End If

        ' URLs are tested first, so an http path is never looked up on disk; a Nothing path fails
        ' both tests and gets the error page.
        If IsUrl(path) Then
            Debug.WriteLine($"Loading URL: {path}")
            instance.WebView1.LoadUrl(path)
        ElseIf File.Exists(path) Then
            Debug.WriteLine($"Loading local file: {path}")
            ' The file is turned into an absolute file URI, so a relative path resolves against
            ' the current directory.
            instance.WebView1.LoadUrl(New Uri(IO.Path.GetFullPath(path)).AbsoluteUri)
        Else
            Debug.WriteLine($"Invalid path or file not found: {path}")
            instance.WebView1.LoadHtml("<html><body><h1>Error: Invalid path or file not found</h1></body></html>", "about:blank")
        End If
    End Sub

    ' Utility function to check if the path is a URL
    Private Function IsUrl(path As String) As Boolean
        Return path IsNot Nothing AndAlso Regex.IsMatch(path, "^(http|https)://")
    End Function

End Class
