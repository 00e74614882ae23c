' Stand-in for the Microsoft.Web.WebView2 package (the Edge WebView2 control and its runtime),
' which needs Windows and the Edge runtime. It holds only the members alraro uses: it loads a
' page (http/https through the framework's web client, a local path or file:// address from disk),
' keeps its own back/forward history, and shows the page's HTML source as text. It renders nothing.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Threading

Namespace Microsoft.Web.WebView2.Core

    ''' <summary>
    ''' EnsureCoreWebView2Async captures the UI context and creates the single CoreWebView2.
    ''' Navigate, history moves and Reload all pass through Load, and Finish applies Load's result
    ''' on that context before raising NavigationCompleted.
    ''' </summary>
    Public Enum CoreWebView2WebErrorStatus
        Unknown = 0
        CannotConnect = 12
    End Enum

    Public Class CoreWebView2InitializationCompletedEventArgs
        Inherits EventArgs
    End Class

    Public Class CoreWebView2NavigationCompletedEventArgs
        Inherits EventArgs
        Public ReadOnly Property IsSuccess As Boolean
        Public ReadOnly Property WebErrorStatus As CoreWebView2WebErrorStatus
        Friend Sub New(success As Boolean, status As CoreWebView2WebErrorStatus)
            IsSuccess = success
            WebErrorStatus = status
        End Sub
    End Class

    Public Class CoreWebView2NewWindowRequestedEventArgs
        Inherits EventArgs
        Public ReadOnly Property Uri As String
        Public Property Handled As Boolean
        Friend Sub New(address As String)
            Uri = address
        End Sub
    End Class

    Public Class CoreWebView2Environment
        Public Shared Function CreateAsync(browserExecutableFolder As String, userDataFolder As String, options As Object) As Task(Of CoreWebView2Environment)
            ' All three arguments are ignored here, while the runtime uses them for the browser
            ' folder, the user data folder and the options.
            Return Task.FromResult(New CoreWebView2Environment())
        End Function
    End Class

    Public Class CoreWebView2
        Private ReadOnly owner As WinForms.WebView2
        ''' <summary>
        ''' This event is never raised in this stub; the runtime raises it when a page asks to open
        ''' a new window.
        ''' </summary>
        Public Event NewWindowRequested As EventHandler(Of CoreWebView2NewWindowRequestedEventArgs)
        Public Property Source As String = "about:blank"
        Public Property DocumentTitle As String = ""
        Friend Property Document As String = ""

        Friend Sub New(control As WinForms.WebView2)
            owner = control
        End Sub

        ''' <summary>As the runtime does, refuses an address that is not absolute, such as one without a scheme.</summary>
        Public Sub Navigate(uri As String)
            ' Unlike the runtime, this also accepts a path that starts with a slash or names an
            ' existing file, and Fetch then makes that path absolute.
            If Not (uri.StartsWith("/") OrElse File.Exists(uri) OrElse System.Uri.TryCreate(uri, UriKind.Absolute, Nothing)) Then
                Throw New ArgumentException("Value does not fall within the expected range.")
            End If
            owner.Load(uri, True)
        End Sub
    End Class
End Namespace

Namespace Microsoft.Web.WebView2.WinForms

    Public Class WebView2
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Public Event CoreWebView2InitializationCompleted As EventHandler(Of Core.CoreWebView2InitializationCompletedEventArgs)
        Public Event NavigationCompleted As EventHandler(Of Core.CoreWebView2NavigationCompletedEventArgs)

        Public Property AllowExternalDrop As Boolean
        Public Property CreationProperties As Object
        Public Property DefaultBackgroundColor As Color
        Public Property ZoomFactor As Double = 1.0
        Public ReadOnly Property CoreWebView2 As Core.CoreWebView2

        Private ReadOnly history As New List(Of String)
        Private historyIndex As Integer = -1
        Private uiContext As SynchronizationContext
        Private ReadOnly view As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill}

        Public Sub New()
            Controls.Add(view)
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        ''' <summary>Completes on a later turn of the UI message loop, never inside the caller.</summary>
        Public Async Function EnsureCoreWebView2Async(Optional environment As Core.CoreWebView2Environment = Nothing) As Task
            ' The environment argument is ignored here, unlike in the runtime.
            If SynchronizationContext.Current Is Nothing Then SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
            uiContext = SynchronizationContext.Current
            Await Task.Yield()
            If CoreWebView2 Is Nothing Then
                _CoreWebView2 = New Core.CoreWebView2(Me)
                RaiseEvent CoreWebView2InitializationCompleted(Me, New Core.CoreWebView2InitializationCompletedEventArgs())
            End If
        End Function

        ''' <summary>Answers on a later turn of the UI message loop, as the browser does.</summary>
        Public Async Function ExecuteScriptAsync(script As String) As Task(Of String)
            Dim document As String = CoreWebView2.Document
            Await Task.Yield()
            ' No script runs here: only this exact expression is answered and any other script
            ' gives null, whereas the runtime evaluates the script.
            If script.Trim() = "document.documentElement.outerHTML" Then Return System.Web.HttpUtility.JavaScriptStringEncode(document, True)
            Return "null"
        End Function

        Public ReadOnly Property CanGoBack As Boolean
            Get
                Return historyIndex > 0
            End Get
        End Property

        Public ReadOnly Property CanGoForward As Boolean
            Get
                Return historyIndex < history.Count - 1
            End Get
        End Property

        Public Sub GoBack()
            If Not CanGoBack Then Return
            historyIndex -= 1
            Load(history(historyIndex), False)
        End Sub

        Public Sub GoForward()
            If Not CanGoForward Then Return
            historyIndex += 1
            Load(history(historyIndex), False)
        End Sub

        Public Sub Reload()
            If CoreWebView2 Is Nothing OrElse historyIndex < 0 Then Return
            Load(CoreWebView2.Source, False)
        End Sub

        ''' <summary>Reads the page on a pool thread; the result is applied and NavigationCompleted raised on the UI thread.</summary>
        Friend Sub Load(address As String, addToHistory As Boolean)
            Dim work = Task.Run(Function() Fetch(address))
            work.ContinueWith(Sub(t) uiContext.Post(Sub(state) Finish(t.Result, addToHistory), Nothing))
        End Sub

        Private Sub Finish(page As Tuple(Of String, String, Core.CoreWebView2WebErrorStatus), addToHistory As Boolean)
            If IsDisposed Then Return
            Dim success As Boolean = page.Item2 IsNot Nothing
            If success Then
                If addToHistory Then
                    If historyIndex < history.Count - 1 Then history.RemoveRange(historyIndex + 1, history.Count - historyIndex - 1)
                    history.Add(page.Item1)
                    historyIndex = history.Count - 1
                End If
                CoreWebView2.Source = page.Item1
                CoreWebView2.Document = page.Item2
                Dim title As Match = Regex.Match(page.Item2, "<title[^>]*>(.*?)</title>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                CoreWebView2.DocumentTitle = If(title.Success, WebUtility.HtmlDecode(title.Groups(1).Value.Trim()), page.Item1)
                view.Text = page.Item2
            Else
                view.Text = page.Item1 & vbCrLf & page.Item3.ToString()
            End If
            RaiseEvent NavigationCompleted(Me, New Core.CoreWebView2NavigationCompletedEventArgs(success, page.Item3))
        End Sub

        ''' <summary>Returns the absolute address, the decoded page (Nothing on failure) and the error status.</summary>
        Private Shared Function Fetch(address As String) As Tuple(Of String, String, Core.CoreWebView2WebErrorStatus)
            Try
                Dim target As Uri = If(address.StartsWith("/") OrElse File.Exists(address), New Uri(Path.GetFullPath(address)), New Uri(address))
                Dim bytes As Byte()
                Dim contentType As String = ""
                If target.IsFile Then
                    bytes = File.ReadAllBytes(target.LocalPath)
                Else
                    Using client As New WebClient()
                        bytes = client.DownloadData(target)
                        contentType = client.ResponseHeaders(HttpResponseHeader.ContentType)
                    End Using
                End If
                Return Tuple.Create(target.AbsoluteUri, Decode(bytes, contentType), Core.CoreWebView2WebErrorStatus.Unknown)
            Catch ex As WebException When ex.Status = WebExceptionStatus.ConnectFailure OrElse ex.Status = WebExceptionStatus.NameResolutionFailure
                Return Tuple.Create(address, CType(Nothing, String), Core.CoreWebView2WebErrorStatus.CannotConnect)
            Catch ex As Exception
                Return Tuple.Create(address, CType(Nothing, String), Core.CoreWebView2WebErrorStatus.Unknown)
            End Try
        End Function

        ''' <summary>Decodes by the charset of the Content-Type header, else of the page's meta tag, else UTF-8.</summary>
        Private Shared Function Decode(bytes As Byte(), contentType As String) As String
            Dim head As String = Encoding.ASCII.GetString(bytes, 0, Math.Min(bytes.Length, 2048))
            Dim charset As Match = Regex.Match(contentType & " " & head, "charset\s*=\s*[""']?([\w\-]+)", RegexOptions.IgnoreCase)
            Dim enc As Encoding = Encoding.UTF8
            If charset.Success Then
                Try
                    enc = Encoding.GetEncoding(charset.Groups(1).Value)
                Catch ex As ArgumentException
                End Try
            End If
            Return enc.GetString(bytes)
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then view.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class
End Namespace
