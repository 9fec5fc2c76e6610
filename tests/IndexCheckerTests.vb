Imports System.Windows.Forms
Imports WindowsApplication1.My
Imports Xunit

' Drives frmmain and frmproxy as the program joins them: My.Forms default instances, button
' clicks, and the message loop pumped while a run goes. The searches reach the search engine
' stand-in of stubs/, started here on a free loopback port.
Public Class IndexCheckerTests
    Private Shared ReadOnly standIn As SearchStandIn.SearchStandIn = StartStandIn()
    Private Const Addresses As String = "www.example.com" & vbCrLf & "www.example.com/about.html" & vbCrLf & "www.nowhere.example"

    Private Shared Function StartStandIn() As SearchStandIn.SearchStandIn
        Dim server As New SearchStandIn.SearchStandIn(0, IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "index.txt"))
        server.Start()
        Return server
    End Function

    ''' <summary>Runs a test on a thread of its own, which gets its own default form instances.</summary>
    Private Shared Sub OnUiThread(ByVal body As Action)
        ' An exception thrown on the ui thread would not reach the test's own thread, so it is
        ' kept here and rethrown after Join.
        Dim failure As Exception = Nothing
        Dim ui As New Threading.Thread(
            Sub()
                Try
                    body()
                Catch ex As Exception
                    failure = ex
                Finally
                    ' ToList copies the forms first, because closing a form removes it from
                    ' OpenForms while the loop is still walking it.
                    For Each open As Form In Application.OpenForms.Cast(Of Form).ToList()
                        open.Close()
                    Next
                End Try
            End Sub)
        ' Windows Forms controls need a single-threaded apartment.
        ui.SetApartmentState(Threading.ApartmentState.STA)
        ui.Start()
        ui.Join()
        ' ExceptionDispatchInfo rethrows the failure with its original stack trace rather than the
        ' trace of this line.
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>Pumps the message loop until done holds, for seconds at the most; tells whether it held.</summary>
    Private Shared Function Pumped(ByVal done As Func(Of Boolean), ByVal seconds As Integer) As Boolean
        Dim limit As Date = Now.AddSeconds(seconds)
        Do Until done()
            If Now > limit Then Return False
            ' No Application.Run loop is started on this thread, so DoEvents is what handles the
            ' window messages queued for the forms.
            Application.DoEvents()
            ' The short sleep keeps the wait from spinning the processor; with seconds 30, done is
            ' polled about every 10 ms until the limit passes.
            Threading.Thread.Sleep(10)
        Loop
        Return True
    End Function

    Private Shared Function Lines(ByVal box As TextBox) As String()
        ' Empty lines are dropped, so a trailing line break in a box adds no element to the
        ' comparison.
        Return box.Lines.Where(Function(line) line <> "").ToArray()
    End Function

    <Fact>
    Public Sub ProgramStartsAndKeepsItsMainWindowOpen()
        Dim exe As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WindowsApplication1.exe")
        Using program As Process = Process.Start("mono", """" & exe & """")
            Try
                ' The test passes only if the process is still running when the 5-second wait
                ' ends, which is what makes WaitForExit return False.
                Assert.False(program.WaitForExit(5000), "the program ended at its start")
            Finally
                If Not program.HasExited Then program.Kill()
            End Try
        End Using
    End Sub

    <Theory>
    <InlineData("google", True)>
    <InlineData("yahoo", True)>
    <InlineData("bing", True)>
    <InlineData("google", False)>
    <InlineData("yahoo", False)>
    <InlineData("bing", False)>
    Public Sub CheckSortsAddressesIntoIndexedAndNotIndexed(ByVal engine As String, ByVal throughProxyList As Boolean)
        OnUiThread(
            Sub()
                Dim main As frmmain = MyProject.Forms.frmmain
                main.Show()
                If throughProxyList Then
                    ' This goes through the proxy dialog with one host:port line.
                    main.btnproxy.PerformClick()
                    MyProject.Forms.frmproxy.txtproxy.Text = "127.0.0.1:" & standIn.Port
                    MyProject.Forms.frmproxy.btnproxyOK.PerformClick()
                Else
                    ' What the program gets when it starts with http_proxy set.
                    Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" & standIn.Port)
                    ' DefaultWebProxy is read again from the system settings so that it reflects
                    ' the http_proxy value just set.
                    Net.WebRequest.DefaultWebProxy = Net.WebRequest.GetSystemWebProxy()
                End If
                Try
                    main.txttocheck.Text = Addresses
                    Select Case engine
                        Case "google" : main.rbgoogle.Checked = True
                        Case "yahoo" : main.rbyahoo.Checked = True
                        Case "bing" : main.rbbing.Checked = True
                    End Select
                    main.btncheck.PerformClick()
                    ' The button text changes as soon as it is clicked, so the run must not block
                    ' the click until it has finished.
                    Assert.Equal("Stop Check", main.btncheck.Text)
                    ' The run counts as finished when the text turns back to Check, with a limit
                    ' of 30 seconds.
                    Assert.True(Pumped(Function() main.btncheck.Text = "Check", 30))
                    Assert.Equal({"http://www.example.com/", "http://www.example.com/about.html"}, Lines(main.txtindexed))
                    Assert.Equal({"http://www.nowhere.example/"}, Lines(main.txtnotindexed))
                Finally
                    Environment.SetEnvironmentVariable("http_proxy", Nothing)
                    Net.WebRequest.DefaultWebProxy = Net.WebRequest.GetSystemWebProxy()
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub StopEndsTheRunAfterTheCurrentSearchAndCheckStartsAgain()
        ' Nothing listens on this port, so each search retries until the run is stopped.
        Dim closed As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        closed.Start()
        Dim port As Integer = CType(closed.LocalEndpoint, Net.IPEndPoint).Port
        ' Listening and stopping at once gives a port that was free a moment ago and on which
        ' nothing now listens.
        closed.Stop()
        OnUiThread(
            Sub()
                Dim main As frmmain = MyProject.Forms.frmmain
                main.Show()
                main.proxyserver.Add("127.0.0.1")
                main.proxyport.Add(port.ToString())
                main.txttocheck.Text = Addresses
                main.btncheck.PerformClick()
                ' The condition never holds, so this only pumps for one second, letting the run
                ' start its first failing search.
                Pumped(Function() False, 1)
                main.btncheck.PerformClick()
                Assert.Equal("Check", main.btncheck.Text)
                ' Check again at once: the new run starts when the stopped one has ended its search.
                main.btncheck.PerformClick()
                Assert.Equal({"http://www.example.com/"}, Lines(main.txtnotindexed))
                Assert.Empty(Lines(main.txtindexed))
                ' The port is changed while the new run is going, so its searches are expected to
                ' read the proxy lists each time they search.
                main.proxyport(0) = standIn.Port.ToString()
                Assert.True(Pumped(Function() main.btncheck.Text = "Check", 30))
                Assert.Equal({"http://www.example.com/", "http://www.example.com/about.html"}, Lines(main.txtindexed))
                ' The earlier entry is still there, so starting a run is expected not to clear the
                ' result boxes.
                Assert.Equal({"http://www.example.com/", "http://www.nowhere.example/"}, Lines(main.txtnotindexed))
            End Sub)
    End Sub

    <Fact>
    Public Sub ProxyDialogTakesHostPortLinesAndEnablesTheMainWindowAgain()
        OnUiThread(
            Sub()
                Dim main As frmmain = MyProject.Forms.frmmain
                main.Show()
                main.btnproxy.PerformClick()
                Assert.False(main.Enabled)
                ' The second line has no colon, and the assertions below expect it to be dropped.
                MyProject.Forms.frmproxy.txtproxy.Text = "proxy.example:8080" & vbCrLf & "no-colon.example"
                MyProject.Forms.frmproxy.btnproxyOK.PerformClick()
                Assert.True(main.Enabled)
                Assert.False(MyProject.Forms.frmproxy.Visible)
                ' proxyserver and proxyport are expected to hold the parts before and after the
                ' colon at matching positions.
                Assert.Equal({"proxy.example"}, main.proxyserver.ToArray())
                Assert.Equal({"8080"}, main.proxyport.ToArray())

                main.btnproxy.PerformClick()
                ' Closing the dialog without OK is also expected to enable the main window again.
                MyProject.Forms.frmproxy.Close()
                Assert.True(main.Enabled)
            End Sub)
    End Sub
End Class
