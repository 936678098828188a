' Stand-in for the browser engine behind Form1's WebBrowser1. Mono's WebBrowser has no engine,
' so its Navigate sends nothing; the .vbproj builds this class in its place when the build is
' not on Windows. Navigate gets the URL over HTTP, keeps the reply's body in DocumentText and
' raises DocumentCompleted on the widget's thread. A request that fails gives an error page, as a
' browser shows one.
Namespace Global.System.Windows.Forms
    Public Class WebBrowser
        Inherits Control

        Public Event DocumentCompleted As WebBrowserDocumentCompletedEventHandler
        Public Property DocumentText As String = ""

        Public Sub Navigate(ByVal urlString As String)
            Dim Client As New Net.WebClient With {.Encoding = System.Text.Encoding.UTF8}
            AddHandler Client.DownloadStringCompleted,
                Sub(sender, e)
                    Client.Dispose()
                    DocumentText = If(e.Error Is Nothing, e.Result, "<html><body>" & e.Error.Message & "</body></html>")
                    ' Mono keeps to itself what a posted call throws; the engine hands it on, as for any
                    ' window message, to Application.ThreadException.
                    Try
                        RaiseEvent DocumentCompleted(Me, New WebBrowserDocumentCompletedEventArgs(New Uri(urlString)))
                    Catch ex As Exception
                        Application.OnThreadException(ex)
                    End Try
                End Sub
            Client.DownloadStringAsync(New Uri(urlString))
        End Sub
    End Class
End Namespace
