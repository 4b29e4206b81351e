' Hosts a WebView2 browser that fills the form and opens the URL given to the constructor. When a
' non-empty string is also passed, a button group is shown whose button copies that string to the
' clipboard. After copying, the button reads "Done!" and a DispatcherTimer puts the original
' caption back after five seconds. AnalysisDepot loads an image file as Base64 and sets it as the
' src of the page's first img element through a script.
Imports Microsoft.Web.WebView2.Core
Imports System.Windows.Threading


Public Class Form_Browser

    Private WithEvents WebView As New Microsoft.Web.WebView2.WinForms.WebView2
    ''' <summary>
    ''' Empty unless the constructor receives a string, and in that case the copy group stays
    ''' hidden.
    ''' </summary>
    Private CopyData As String = ""
    Private Const buttonDestForCopy As String = "Copy Penguin Statistics's Output to the clipboard."
    Private Const buttonDestForDone As String = "Done!"

    Public Sub New(url As String, Optional ByVal str As String = "")
        InitializeComponent()
        If str <> "" Then
            CopyData = str
            CopyBottunGroup.Visible = True
        Else
            CopyBottunGroup.Visible = False
        End If
        WebView.Dock = DockStyle.Fill
        Me.Controls.Add(WebView)

        ' The returned task is not awaited; Source is assigned right away, and WebView2 navigates
        ' once its core has finished starting.
        WebView.EnsureCoreWebView2Async(Nothing)
        WebView.Source = New Uri(url)
    End Sub

    Private Sub WebView_CoreWebView2InitializationCompleted(
        sender As Object,
        e As CoreWebView2InitializationCompletedEventArgs
    ) Handles WebView.CoreWebView2InitializationCompleted

    End Sub

    Private Sub OnWebMessageReceived(sender As Object, e As CoreWebView2WebMessageReceivedEventArgs)
        Dim m As String = e.TryGetWebMessageAsString()

    End Sub

    Private Sub Copy_Button_Click(sender As Object, e As EventArgs) Handles Copy_Button.Click
        Clipboard.SetText(CopyData)
        Copy_Button.Text = buttonDestForDone

        ' Each click creates its own timer, and the tick handler stops the timer that raised it,
        ' so every timer fires exactly once.
        Dim dispatcherTimer As DispatcherTimer = New DispatcherTimer()
        AddHandler (dispatcherTimer.Tick), AddressOf OnTickForCopyDone
        dispatcherTimer.Interval = System.TimeSpan.FromSeconds(5)
        dispatcherTimer.Start()
    End Sub

    Private Sub OnTickForCopyDone(sender As Object, e As EventArgs)
        CType(sender, DispatcherTimer).Stop()
        Copy_Button.Text = buttonDestForCopy
    End Sub

    Public Sub AnalysisDepot()
        Dim base64String As String = Convert.ToBase64String(System.IO.File.ReadAllBytes("C:\Users\owner\Pictures\Screen.jpg"))
        Dim script As String = $"document.querySelector('img').src = 'data:image/png;base64,{base64String}';"
        WebView.ExecuteScriptAsync(script)
    End Sub


    Private Async Sub Button1_Click(sender As Object, e As EventArgs)
        Dim script As String = "
            (function() {
                var oldLog = console.log;
                console.log = function(message) {
                    window.chrome.webview.postMessage(message);
                    oldLog.apply(console, arguments);
                };
            })();"

        ' CoreWebView2 must already be initialized here. Each call adds one more handler for the
        ' message event.
        AddHandler (WebView.CoreWebView2.WebMessageReceived), AddressOf OnWebMessageReceived

        Await WebView.ExecuteScriptAsync(script)
    End Sub


End Class
