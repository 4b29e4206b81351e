' Stand-in for the WebView2 browser control (Microsoft.Web.WebView2), whose engine is a Windows
' DLL and whose control does not paint under Mono. It renders no page: it shows as text the
' address it was sent to and each script handed to it. Only the members the program uses.
Imports System.Threading.Tasks
Imports System.Windows.Forms

Namespace Microsoft.Web.WebView2.Core

    Public Class CoreWebView2
        Public Event WebMessageReceived As EventHandler(Of CoreWebView2WebMessageReceivedEventArgs)
    End Class

    Public Class CoreWebView2WebMessageReceivedEventArgs
        Inherits EventArgs
        Private ReadOnly message As String
        Public Sub New(message As String)
            Me.message = message
        End Sub
        Public Function TryGetWebMessageAsString() As String
            Return message
        End Function
    End Class

    Public Class CoreWebView2InitializationCompletedEventArgs
        Inherits EventArgs
        Public ReadOnly Property IsSuccess As Boolean = True
    End Class

End Namespace

Namespace Microsoft.Web.WebView2.WinForms

    Public Class WebView2
        Inherits TextBox

        Private _source As Uri
        Public Property CoreWebView2 As Core.CoreWebView2
        Public Event CoreWebView2InitializationCompleted As EventHandler(Of Core.CoreWebView2InitializationCompletedEventArgs)

        Public Sub New()
            Multiline = True
            [ReadOnly] = True
            ScrollBars = ScrollBars.Both
        End Sub

        Public Property Source As Uri
            Get
                Return _source
            End Get
            Set(value As Uri)
                _source = value
                Text &= "Navigate: " & value.ToString() & Environment.NewLine
            End Set
        End Property

        Public Function EnsureCoreWebView2Async(Optional environment As Object = Nothing) As Task
            If CoreWebView2 Is Nothing Then
                CoreWebView2 = New Core.CoreWebView2()
                RaiseEvent CoreWebView2InitializationCompleted(Me, New Core.CoreWebView2InitializationCompletedEventArgs())
            End If
            Return Task.FromResult(0)
        End Function

        Public Function ExecuteScriptAsync(script As String) As Task(Of String)
            Text &= "Script: " & script & Environment.NewLine
            Return Task.FromResult("null")
        End Function
    End Class

End Namespace
