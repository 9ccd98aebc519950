Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports HTML_Source_Code_Viewer_VB
Imports Xunit

' Mono's WinForms is not safe across parallel test collections.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class JobTests
    Private Const Page As String = "<html><body>Hello" & vbLf & "loopback</body></html>"

    ' Serves Page at /page and 404 elsewhere on a free loopback port; onRequest runs for each request.
    Private Shared Function Serve(onRequest As Action) As HttpListener
        ' Binding a TcpListener to port 0 makes the OS pick a free loopback port; it is stopped so
        ' the HttpListener can take that port.
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
        Dim loopThread As New Thread(
            Sub()
                ' The loop ends only when GetContext throws, as it does once the test closes the
                ' listener; the empty Catch swallows that, and IsBackground keeps the thread from
                ' holding the process open.
                Try
                    While True
                        Dim context As HttpListenerContext = listener.GetContext()
                        ' onRequest runs before any response is written, so it sees the form while
                        ' the read is still waiting for this reply.
                        onRequest()
                        If context.Request.Url.AbsolutePath = "/page" Then
                            Dim body As Byte() = Text.Encoding.UTF8.GetBytes(Page)
                            context.Response.ContentLength64 = body.Length
                            context.Response.OutputStream.Write(body, 0, body.Length)
                        Else
                            context.Response.StatusCode = 404
                        End If
                        ' Closing the response ends each reply, so the client's read can finish
                        ' and the next GetContext can accept another request.
                        context.Response.Close()
                    End While
                Catch
                End Try
            End Sub) With {.IsBackground = True}
        loopThread.Start()
        Return listener
    End Function

    ' Closes every open form but keep, as a user would, and notes each one's title.
    Private Shared Function StartCloser(keep As Form, titles As List(Of String)) As Windows.Forms.Timer
        ' A WinForms timer ticks only while the UI thread pumps messages, such as during
        ' Application.Run or a modal dialog, so it reaches windows that would otherwise block the
        ' click.
        Dim closer As New Windows.Forms.Timer With {.Interval = 200}
        AddHandler closer.Tick,
            Sub()
                ' ToArray takes a snapshot because closing a form changes Application.OpenForms
                ' during the loop.
                For Each open As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                    If open IsNot keep Then titles.Add(open.Text) : open.Close()
                Next
            End Sub
        closer.Start()
        Return closer
    End Function

    ''' <summary>
    ''' Returns the titles of all windows the click opened; PerformClick runs the handler
    ''' synchronously, and the Using stops the timer once it returns.
    ''' </summary>
    Private Shared Function ClickViewSource(form As frmSourceCode, url As String) As List(Of String)
        Dim warnings As New List(Of String)
        form.txtURL.Text = url
        Using StartCloser(form, warnings)
            form.btnViewSource.PerformClick()
        End Using
        Return warnings
    End Function

    <Fact>
    Public Sub J1_StartOpensMainWindowAndClosingItEndsTheProgram()
        Dim titles As New List(Of String)
        Dim run As New Thread(
            Sub()
                ' keep is Nothing, so the closer also closes the main window, which lets the
                ' program end.
                Using StartCloser(Nothing, titles)
                    ' Runs the program's Main on this thread with an empty argument array; the
                    ' call returns only after the main window closes.
                    GetType(frmSourceCode).Assembly.EntryPoint.Invoke(Nothing, New Object() {New String() {}})
                End Using
            End Sub)
        ' WinForms needs a single-threaded apartment.
        run.SetApartmentState(ApartmentState.STA)
        run.Start()
        Assert.True(run.Join(60000), "the program did not end when its main window closed")
        ' Exactly one window, the main one, may have opened.
        Assert.Equal({"HTML Source Code Ripper"}, titles)
    End Sub

    <Fact>
    Public Sub J2_ViewSourceShowsThePageWithTheButtonDisabledDuringTheRead()
        Using form As New frmSourceCode()
            form.Show()
            Dim enabledDuringRead As New List(Of Boolean)
            ' Records the button's Enabled state as each request arrives, that is, mid-read.
            Dim server As HttpListener = Serve(Sub() enabledDuringRead.Add(form.btnViewSource.Enabled))
            Try
                ' Each read must release its connection, or a later one waits for a free one and fails.
                For Each click As Integer In {1, 2, 3}
                    Assert.Empty(ClickViewSource(form, server.Prefixes.First() & "page"))
                Next
            Finally
                server.Close()
            End Try
            Assert.Equal(Page, form.txtSource.Text)
            ' One False per click shows the button was disabled during each of the three reads.
            Assert.Equal({False, False, False}, enabledDuringRead)
            Assert.True(form.btnViewSource.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub J3_MissingOrEmptyUrlWarnsAndKeepsTheEarlierText()
        Using form As New frmSourceCode()
            form.Show()
            form.txtSource.Text = "earlier text"
            ' No-op callback: this test doesn't inspect requests.
            Dim server As HttpListener = Serve(Sub() Return)
            Try
                ' "missing" gets a 404 from Serve; the empty string is not a URL at all.
                For Each url As String In {server.Prefixes.First() & "missing", ""}
                    Assert.Equal({"Invalid URL"}, ClickViewSource(form, url))
                    Assert.Equal("earlier text", form.txtSource.Text)
                    Assert.True(form.btnViewSource.Enabled)
                Next
            Finally
                server.Close()
            End Try
        End Using
    End Sub
End Class
