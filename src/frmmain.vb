''' <summary>
''' The form checks whether each URL the user enters appears in the search results of Google, Bing
''' or Yahoo. btncheck_Click normalizes the entered lines, writes them to 0001.temp in the
''' application folder, and starts a background thread running one of the three Check routines. Each
''' routine reads that file line by line, queries its engine through the matching search function,
''' which scrapes links from the returned HTML, and appends the URL to the indexed or not-indexed
''' box through Invoke. The ExitThread flag is shared state: the button sets it to stop a run, the
''' worker sets it when the file is exhausted, and Timer1 polls it to restore the button caption.
''' When the proxy lists are non-empty, each request goes through a randomly picked entry.
''' </summary>
Public Class frmmain
    ''' <summary>
    ''' proxyserver and proxyport are parallel lists: entry i of each forms one proxy, and the
    ''' search functions index both with the same random index, so they must stay the same length.
    ''' </summary>
    Public proxyserver As New ArrayList
    Public proxyport As New ArrayList
    ''' <summary>
    ''' True whenever no check is running; read by the worker loops and the search retry loops,
    ''' written by both the UI thread and the worker.
    ''' </summary>
    Dim ExitThread As Boolean = False
    ''' <summary>
    ''' Holds the most recent worker so the next run can wait for it to end before rewriting the
    ''' temp file.
    ''' </summary>
    Dim trd As System.Threading.Thread

    ''' <summary>
    ''' Runs on the worker thread. Each line of the temp file is searched with a site: query, and
    ''' the results are normalized the same way the input was before being compared with it.
    ''' </summary>
    Private Sub CheckGoogle()
        Dim AppDir As String = My.Application.Info.DirectoryPath + "\"

        Dim ToCheckPath As String = AppDir + "0001.temp"
        ' The reader keeps the temp file open until the loop ends, which is why btncheck_Click
        ' joins this thread before deleting and rewriting the file.
        Dim sr2 As IO.TextReader = New IO.StreamReader(ToCheckPath)
        Dim gasit As Boolean
        Dim arr As New ArrayList
        ' The flag is tested only between lines, so a stop takes effect after the current search
        ' returns.
        While Not (ExitThread)
            gasit = False
            arr.Clear()
            Dim str2 As String = sr2.ReadLine
            ' ReadLine returns Nothing at end of file, which ends the run and leads to the
            ' completion flag being set below.
            If str2 Is Nothing Then
                Exit While
            End If
            If str2.IndexOf("=") = -1 And str2.IndexOf("&") = -1 Then
                arr = GoogleSearch("site:" + str2)
            Else
                Dim newstr As String = str2
                newstr = newstr.Replace("=", "%3D")
                newstr = newstr.Replace("&", "%26")
                arr = GoogleSearch("site:" + newstr)
            End If
            For i As Integer = 0 To arr.Count - 1
                ' Turns &amp; from the HTML source back into & so results compare with the input.
                arr(i) = arr(i).ToString().Replace("amp;", "")
                If Microsoft.VisualBasic.Right(arr(i).ToString(), 1) <> "/" And arr(i).ToString().IndexOf("=") = -1 And arr(i).ToString().IndexOf("&") = -1 And Microsoft.VisualBasic.Right(arr(i).ToString(), 4) <> ".htm" And Microsoft.VisualBasic.Right(arr(i).ToString(), 5) <> ".html" And Microsoft.VisualBasic.Right(arr(i).ToString(), 4) <> ".php" And Microsoft.VisualBasic.Right(arr(i).ToString(), 4) <> ".asp" Then
                    arr(i) = arr(i).ToString() + "/"
                End If
                ' The comparison is exact apart from case; the first match ends the scan of this
                ' line's results.
                If arr(i).ToString().ToLower = str2.ToLower Then
                    gasit = True
                    SetTextIndexed(str2)
                    Exit For
                End If
            Next
            If gasit = False Then
                SetTextNotIndexed(str2)
            End If
        End While
        sr2.Close()
        sr2 = Nothing
        ' Set on normal completion so Timer1_Tick restores the button caption.
        ExitThread = True
    End Sub
    ''' <summary>
    ''' Same loop as CheckGoogle, but results are compared as returned, without the trailing-slash
    ''' step.
    ''' </summary>
    Private Sub CheckBing()
        Dim AppDir As String = My.Application.Info.DirectoryPath + "\"

        Dim ToCheckPath As String = AppDir + "0001.temp"
        Dim sr2 As IO.TextReader = New IO.StreamReader(ToCheckPath)
        Dim gasit As Boolean
        Dim arr As New ArrayList
        While Not (ExitThread)
            gasit = False
            arr.Clear()
            Dim str2 As String = sr2.ReadLine
            If str2 Is Nothing Then
                Exit While
            End If
            ' Directory-style URLs are searched with site:, while URLs with query characters or a
            ' page extension are searched as bare, encoded text.
            If str2.IndexOf("=") = -1 And str2.IndexOf("&") = -1 And Microsoft.VisualBasic.Right(str2, 4) <> ".htm" And Microsoft.VisualBasic.Right(str2, 5) <> ".html" And Microsoft.VisualBasic.Right(str2, 4) <> ".php" And Microsoft.VisualBasic.Right(str2, 4) <> ".asp" Then
                arr = BingSearch("site:" + str2)
            Else
                Dim newstr As String = str2
                newstr = newstr.Replace("=", "%3D")
                newstr = newstr.Replace("&", "%26")
                arr = BingSearch(newstr)
            End If
            For i As Integer = 0 To arr.Count - 1
                arr(i) = arr(i).ToString().Replace("amp;", "")
                If arr(i).ToString().ToLower = str2.ToLower Then
                    gasit = True
                    ' Writes the matched result rather than the input line, so its letter case may
                    ' differ from what the user typed.
                    SetTextIndexed(arr(i).ToString)
                    Exit For
                End If
            Next
            If gasit = False Then
                SetTextNotIndexed(str2)
            End If
        End While
        sr2.Close()
        sr2 = Nothing
        ExitThread = True
    End Sub
    ''' <summary>
    ''' Same loop as CheckBing, except that the encoded branch also escapes ? and / and still uses
    ''' site:.
    ''' </summary>
    Private Sub CheckYahooSiteExplorer()
        Dim AppDir As String = My.Application.Info.DirectoryPath + "\"

        Dim ToCheckPath As String = AppDir + "0001.temp"
        Dim sr2 As IO.TextReader = New IO.StreamReader(ToCheckPath)
        Dim gasit As Boolean
        Dim arr As New ArrayList
        While Not (ExitThread)
            gasit = False
            arr.Clear()
            Dim str2 As String = sr2.ReadLine
            If str2 Is Nothing Then
                Exit While
            End If
            If str2.IndexOf("=") = -1 And str2.IndexOf("&") = -1 And Microsoft.VisualBasic.Right(str2, 4) <> ".htm" And Microsoft.VisualBasic.Right(str2, 5) <> ".html" And Microsoft.VisualBasic.Right(str2, 4) <> ".php" And Microsoft.VisualBasic.Right(str2, 4) <> ".asp" Then
                arr = YahooSearch("site:" + str2)
            Else
                Dim newstr As String = str2
                newstr = newstr.Replace("=", "%3D")
                newstr = newstr.Replace("&", "%26")
                newstr = newstr.Replace("?", "%3F")
                newstr = newstr.Replace("/", "%2F")
                arr = YahooSearch("site:" + newstr)
            End If
            For i As Integer = 0 To arr.Count - 1
                arr(i) = arr(i).ToString().Replace("amp;", "")
                If arr(i).ToString().ToLower = str2.ToLower Then
                    gasit = True
                    SetTextIndexed(arr(i).ToString())
                    Exit For
                End If
            Next
            If gasit = False Then
                SetTextNotIndexed(str2)
            End If
        End While
        sr2.Close()
        sr2 = Nothing
        ExitThread = True
    End Sub
    ''' <summary>
    ''' Lets the worker thread pass a line of text to the UI thread through Invoke.
    ''' </summary>
    Delegate Sub SetTextCallback(ByVal [text] As String)
    Private Sub SetTextIndexed(ByVal [text] As String)
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.txtindexed.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetTextIndexed)
            ' Invoke blocks the worker until the UI thread has appended the text; the DoEvents
            ' loop in btncheck_Click lets these calls complete while the UI is waiting on the
            ' thread.
            Me.Invoke(d, New Object() {[text]})
        Else
            ' Every entry is preceded by a newline, so each box begins with a blank line.
            Me.txtindexed.AppendText(Environment.NewLine + [text])
        End If
    End Sub
    Private Sub SetTextNotIndexed(ByVal [text] As String)
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.txtnotindexed.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetTextNotIndexed)
            Me.Invoke(d, New Object() {[text]})
        Else
            Me.txtnotindexed.AppendText(Environment.NewLine + [text])
        End If
    End Sub
    ''' <summary>
    ''' Requests up to 100 Google results and retries until a response arrives. It then scrapes each
    ''' a href value, makes it absolute, and keeps http links that don't belong to Google or
    ''' YouTube. If a stop is requested during retries, it returns a list holding one empty string,
    ''' which matches no input line.
    ''' </summary>
    Function GoogleSearch(ByVal whattosearchfor)
        Dim atat As String = "100"
        Dim results As New ArrayList
        ' whattosearchfor is inserted as is; callers have already encoded = and &.
        Dim sURL As String = "http://www.google.com/search?as_q=" + whattosearchfor + "&hl=en&num=" + atat + "&btnG=C%C4%83utare+Google&as_epq=&as_oq=&as_eq=&lr=&as_ft=i&as_filetype=&as_qdr=all&as_occt=any&as_dt=i&as_sitesearch="
        Dim varSourceCode As String
        Dim varFinalSiteURL As String
        Dim varDir As String
        Dim donresp As Boolean = False
        Do
            Try
                Dim value As Integer = proxyserver.Count
                ' Rnd yields a value in [0,1), so flooring Rnd times the count gives 0 to count-1;
                ' with 3 proxies and Rnd 0.7 the index is 2. With no proxies the index is 0 and
                ' unused.
                Dim index As Integer = System.Math.Floor(Rnd() * value)

                If value <> 0 Then
                    'With proxy
                    Dim Request2 As Net.WebRequest = System.Net.WebRequest.Create(sURL)
                    Dim proxy1 As New Net.WebProxy(proxyserver(index).ToString, Convert.ToInt32(proxyport(index)))
                    ' timeout is in milliseconds (100000, set in frmmain_Load, is 100 seconds);
                    ' only the proxied path sets it.
                    Request2.Timeout = timeout
                    Request2.Proxy = proxy1
                    Dim Resp2 As System.Net.WebResponse = Request2.GetResponse()
                    Dim Stream2 As System.IO.Stream = Resp2.GetResponseStream()
                    Dim Reader2 As System.IO.StreamReader = New System.IO.StreamReader(Stream2)

                    varSourceCode = Reader2.ReadToEnd()

                    ' The host of the final response URI, after any redirect, is the base for
                    ' resolving relative links below.
                    varDir = "http://" & Resp2.ResponseUri.Host
                    varFinalSiteURL = "http://" & Resp2.ResponseUri.Host & "/"
                    Resp2.Close()

                Else
                    Dim Request2 As Net.WebRequest = System.Net.WebRequest.Create(sURL)
                    Dim Resp2 As System.Net.WebResponse = Request2.GetResponse()
                    Dim Stream2 As System.IO.Stream = Resp2.GetResponseStream()
                    Dim Reader2 As System.IO.StreamReader = New System.IO.StreamReader(Stream2)

                    varSourceCode = Reader2.ReadToEnd()

                    varDir = "http://" & Resp2.ResponseUri.Host
                    varFinalSiteURL = "http://" & Resp2.ResponseUri.Host & "/"
                    Resp2.Close()
                End If
                donresp = True
            Catch
                If ExitThread = True Then
                    Return New ArrayList(New String() {""})
                End If
            End Try
        Loop While donresp = False
        Dim linklist As New ArrayList
        varSourceCode = varSourceCode.Replace("/url?q=", "")
        Dim endLoop As Boolean = False
        Do
            ' The offset of 8 skips `a href=` (7 characters) plus the opening quote. Each pass
            ' cuts the source at the closing quote so the next IndexOf finds the following anchor.
            Dim posuri As Integer = varSourceCode.IndexOf("a href=") + 8
            Dim link As String = varSourceCode.Substring(posuri, varSourceCode.Length - posuri)
            varSourceCode = link
            Dim l As Integer = link.IndexOf(Chr(34))
            link = link.Substring(0, l)
            varSourceCode = varSourceCode.Substring(l, varSourceCode.Length - l)
            ' Fragment links ("#...") are skipped.
            If Microsoft.VisualBasic.Left(link, 1) = "#" Then
            Else
                If Microsoft.VisualBasic.Left(link, 1) = "/" Then
                    link = varDir + link
                ElseIf StrComp(Microsoft.VisualBasic.Left(link, 7), "http://", CompareMethod.Text) = 0 Then
                Else
                    If StrComp(Microsoft.VisualBasic.Left(link, 3), "www", CompareMethod.Text) = 0 Then
                        link = "http://" + link
                    Else
                        link = varFinalSiteURL + link
                    End If
                End If
                linklist.Add(link)
            End If
            ' The loop stops once no further anchor remains after the current position.
            If varSourceCode.IndexOf("a href=") = -1 Then
                endLoop = True
            End If
        Loop Until endLoop = True
        For cnt As Integer = 0 To linklist.Count - 1
            Dim linktouse As String
            linktouse = linklist(cnt).ToString()
            ' Drops links to the engine's own properties and anything without "http" in it.
            If linktouse.IndexOf("google") = -1 And linktouse.IndexOf("youtube") = -1 And linktouse.IndexOf("http") <> -1 Then
                Dim az As Integer = linktouse.IndexOf("&amp;")
                If az <> -1 Then
                    linktouse = Microsoft.VisualBasic.Left(linktouse, az)
                End If
                results.Add(linktouse)
            End If
        Next
        Return results
    End Function
    ''' <summary>
    ''' Same retry-then-scrape scheme as GoogleSearch, but downloads through a WebClient, matches
    ''' any href=, and does not resolve relative links.
    ''' </summary>
    Public Function YahooSearch(ByVal whattosearchfor)
        Dim results As New ArrayList
        Dim varSourceCode As String
        Dim sURL As String = "http://search.yahoo.com/search?p=" + whattosearchfor + "&n=100"
        Dim client As New System.Net.WebClient
        Dim donresp As Boolean = False
        Dim endloop As Boolean = False

        Do
            Try
                Dim value As Integer = proxyserver.Count
                Dim index As Integer = System.Math.Floor(Rnd() * value)

                If value <> 0 Then
                    Dim proxy As New Net.WebProxy(proxyserver.Item(index).ToString, Convert.ToInt32(proxyport.Item(index)))
                    ' The proxy assigned to the client stays in effect for later retries until
                    ' another one replaces it.
                    client.Proxy = proxy
                    varSourceCode = client.DownloadString(sURL)
                Else
                    varSourceCode = client.DownloadString(sURL)
                End If
                donresp = True
            Catch
                If ExitThread = True Then
                    Return New ArrayList(New String() {""})
                End If
            End Try
        Loop While donresp = False

        Dim linklist As New ArrayList
        Do
            ' The offset of 6 skips `href=` plus the quote. The loop's exit test looks for "a
            ' href=" instead, so href values after the last anchor tag are not scanned.
            Dim posuri As Integer = varSourceCode.IndexOf("href=") + 6
            Dim link As String = varSourceCode.Substring(posuri, varSourceCode.Length - posuri)
            varSourceCode = link
            Dim l As Integer = link.IndexOf("""")
            link = link.Substring(0, l)
            varSourceCode = varSourceCode.Substring(l, varSourceCode.Length - l)
            If Microsoft.VisualBasic.Left(link, 1) = "#" Then
            Else
                If StrComp(Microsoft.VisualBasic.Left(link, 7), "http://", CompareMethod.Text) = 0 Then
                ElseIf StrComp(Microsoft.VisualBasic.Left(link, 3), "www", CompareMethod.Text) = 0 Then
                    link = "http://" + link
                End If
                linklist.Add(link)
            End If
            If varSourceCode.IndexOf("a href=") = -1 Then
                endloop = True
            End If
        Loop Until endloop = True

        For cnt As Integer = 0 To linklist.Count - 1
            Dim linktouse = linklist.Item(cnt).ToString
            ' Drops Yahoo image-host, Bing and Yahoo links, and anything without "http".
            If linktouse.IndexOf("yimg.com") = -1 And linktouse.IndexOf("bing") = -1 And linktouse.IndexOf("yahoo") = -1 And linktouse.IndexOf("http") <> -1 Then
                results.Add(linklist.Item(cnt).ToString)
            End If
        Next
        Return results
    End Function
    ''' <summary>
    ''' Same structure as GoogleSearch, but without stripping redirect prefixes or trimming at
    ''' "&amp;amp;", and with Microsoft-owned hosts filtered out instead.
    ''' </summary>
    Function BingSearch(ByVal whattosearchfor)
        Dim results As New ArrayList
        Dim sURL As String = "http://www.bing.com/search?q=" + whattosearchfor + "&n=100"
        Dim varSourceCode As String
        Dim varFinalSiteURL As String
        Dim varDir As String
        Dim donresp As Boolean = False
        Do
            Try
                Dim value As Integer = proxyserver.Count
                Dim index As Integer = System.Math.Floor(Rnd() * value)
                If value <> 0 Then
                    'With proxy
                    Dim Request2 As Net.WebRequest = System.Net.WebRequest.Create(sURL)
                    Dim proxy1 As New Net.WebProxy(proxyserver(index).ToString, Convert.ToInt32(proxyport(index)))
                    Request2.Timeout = timeout
                    Request2.Proxy = proxy1
                    Dim Resp2 As System.Net.WebResponse = Request2.GetResponse()
                    Dim Stream2 As System.IO.Stream = Resp2.GetResponseStream()
                    Dim Reader2 As System.IO.StreamReader = New System.IO.StreamReader(Stream2)
                    varSourceCode = Reader2.ReadToEnd()
                    varDir = "http://" & Resp2.ResponseUri.Host
                    varFinalSiteURL = "http://" & Resp2.ResponseUri.Host & "/"
                    Resp2.Close()
                Else
                    Dim Request2 As Net.WebRequest = System.Net.WebRequest.Create(sURL)
                    Dim Resp2 As System.Net.WebResponse = Request2.GetResponse()
                    Dim Stream2 As System.IO.Stream = Resp2.GetResponseStream()
                    Dim Reader2 As System.IO.StreamReader = New System.IO.StreamReader(Stream2)
                    varSourceCode = Reader2.ReadToEnd()
                    varDir = "http://" & Resp2.ResponseUri.Host
                    varFinalSiteURL = "http://" & Resp2.ResponseUri.Host & "/"
                    Resp2.Close()
                End If
                donresp = True
            Catch
                If ExitThread = True Then
                    Return New ArrayList(New String() {""})
                End If
            End Try
        Loop While donresp = False
        Dim linklist As New ArrayList
        Dim endLoop As Boolean = False
        Do
            Dim posuri As Integer = varSourceCode.IndexOf("a href=") + 8
            Dim link As String = varSourceCode.Substring(posuri, varSourceCode.Length - posuri)
            varSourceCode = link
            Dim l As Integer = link.IndexOf(Chr(34))
            link = link.Substring(0, l)
            varSourceCode = varSourceCode.Substring(l, varSourceCode.Length - l)
            If Microsoft.VisualBasic.Left(link, 1) = "#" Then
            Else
                If Microsoft.VisualBasic.Left(link, 1) = "/" Then
                    link = varDir + link
                ElseIf StrComp(Microsoft.VisualBasic.Left(link, 7), "http://", CompareMethod.Text) = 0 Then
                Else
                    If StrComp(Microsoft.VisualBasic.Left(link, 3), "www", CompareMethod.Text) = 0 Then
                        link = "http://" + link
                    Else
                        link = varFinalSiteURL + link
                    End If
                End If
                linklist.Add(link)
            End If
            If varSourceCode.IndexOf("a href=") = -1 Then
                endLoop = True
            End If
        Loop Until endLoop = True
        For cnt As Integer = 0 To linklist.Count - 1
            Dim linktouse As String
            linktouse = linklist(cnt).ToString()
            If linktouse.IndexOf("bing") = -1 And linktouse.IndexOf("msn.com") = -1 And linktouse.IndexOf("live.com") = -1 And linktouse.IndexOf("microsoft.com") = -1 And linktouse.IndexOf("http") <> -1 Then
                results.Add(linklist(cnt).ToString)
            End If
        Next
        Return results
    End Function

    ''' <summary>
    ''' Shows the proxy form and disables this form so it takes no input while that form is open.
    ''' </summary>
    Private Sub btnproxy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnproxy.Click
        frmproxy.Visible = True
        Me.Enabled = False
    End Sub
    ''' <summary>
    ''' Request timeout in milliseconds, applied only to proxied requests in GoogleSearch and
    ''' BingSearch.
    ''' </summary>
    Private timeout As Integer
    Private Sub frmmain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        timeout = 100000
        ' Starts in the stopped state so that the first click on btncheck begins a run.
        ExitThread = True
    End Sub
    ''' <summary>
    ''' Toggles the run: when idle it rebuilds the temp file and starts a worker, otherwise it only
    ''' asks the worker to stop.
    ''' </summary>
    Private Sub btncheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btncheck.Click
        If ExitThread = True Then
            ' A stopped worker ends only after its current search. Wait for it, handling its Invoke
            ' calls, so it neither goes on with the new run's flag nor holds the temp file.
            Me.btncheck.Enabled = False
            While trd IsNot Nothing AndAlso Not trd.Join(50)
                My.Application.DoEvents()
            End While
            Me.btncheck.Enabled = True
            ' Cleared only after the previous worker has ended, so that worker cannot see the new
            ' run's flag.
            ExitThread = False

            Me.btncheck.Text = "Stop Check"
            Try
                Dim newurl As String
                Dim AppDir As String = My.Application.Info.DirectoryPath + "\"
                Dim ToCheckPath As String = AppDir + "0001.temp"
                If System.IO.File.Exists(ToCheckPath) = True Then
                    System.IO.File.Delete(ToCheckPath)
                End If
                ' One normalized URL per line; the worker reads the same file after it has been
                ' closed below.
                Dim sw2 As New IO.StreamWriter(ToCheckPath)
                For i As Integer = 0 To Me.txttocheck.Lines.Length - 1
                    newurl = Me.txttocheck.Lines(i)
                    If Microsoft.VisualBasic.Left(newurl, 7) <> "http://" Then
                        newurl = "http://" & newurl
                    End If
                    ' Adds a trailing slash only to plain directory-style URLs; the Google worker
                    ' applies the same rule to results so the two sides compare equal.
                    If Microsoft.VisualBasic.Right(newurl, 1) <> "/" And newurl.IndexOf("=") = -1 And newurl.IndexOf("&") = -1 And Microsoft.VisualBasic.Right(newurl, 4) <> ".htm" And Microsoft.VisualBasic.Right(newurl, 5) <> ".html" And Microsoft.VisualBasic.Right(newurl, 4) <> ".php" And Microsoft.VisualBasic.Right(newurl, 4) <> ".asp" Then
                        newurl = newurl + "/"
                    End If
                    sw2.WriteLine(newurl)
                Next
                sw2.Close()
                ' The engine comes from the radio buttons, and Yahoo is used when neither Google
                ' nor Bing is checked.
                If Me.rbgoogle.Checked = True Then
                    trd = New System.Threading.Thread(AddressOf CheckGoogle)
                    trd.IsBackground = True
                    trd.Start()
                Else
                    If Me.rbbing.Checked = True Then
                        trd = New System.Threading.Thread(AddressOf CheckBing)
                        trd.IsBackground = True
                        trd.Start()
                    Else
                        trd = New System.Threading.Thread(AddressOf CheckYahooSiteExplorer)
                        trd.IsBackground = True
                        trd.Start()
                    End If
                End If
                ' Timer1 polls ExitThread so the caption reverts once the worker finishes on its
                ' own.
                Timer1.Start()
            Catch ex As Exception
                ' Any failure while writing the file or starting the thread leaves the form in the
                ' stopped state.
                ExitThread = True
                Me.btncheck.Text = "Check"
                MsgBox("There was a problem starting the Index Checker")
            End Try
        Else
            ' Only requests a stop: the worker ends after its current search, and the next start
            ' waits for it.
            ExitThread = True
            Me.btncheck.Text = "Check"
        End If
    End Sub
    ''' <summary>
    ''' Restores the caption and stops polling once the flag shows that no run is active.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If ExitThread = True Then
            Me.btncheck.Text = "Check"
            Me.Timer1.Stop()
        End If
    End Sub
End Class
