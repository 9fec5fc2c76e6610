' Stands in for the Google, Yahoo and Bing search engines, which can't be reached here.
' An HTTP proxy on 127.0.0.1 that answers each engine's search page from an index: a text file
' of addresses, one a line. A query site:X finds the addresses that begin with X, any other query
' those that contain it, ignoring case.
' Start: mono SearchStandIn.exe PORT INDEXFILE
Public Class SearchStandIn
    Private Const OwnLinks As String = "<a href=""/preferences"">Preferences</a> <a href=""/help"">Help</a>" & vbLf

    Private ReadOnly listener As Net.Sockets.TcpListener
    Private ReadOnly indexPath As String

    Public Shared Sub Main(ByVal args() As String)
        Dim server As New SearchStandIn(CInt(args(0)), args(1))
        server.Start()
        Console.WriteLine("Search engine stand-in on 127.0.0.1:" & server.Port & ", index " & args(1))
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    ''' <summary>Port 0 takes a free port; Port tells which after Start.</summary>
    Public Sub New(ByVal port As Integer, ByVal indexPath As String)
        listener = New Net.Sockets.TcpListener(Net.IPAddress.Loopback, port)
        Me.indexPath = indexPath
    End Sub

    Public ReadOnly Property Port As Integer
        Get
            Return CType(listener.LocalEndpoint, Net.IPEndPoint).Port
        End Get
    End Property

    Public Sub Start()
        listener.Start()
        Dim acceptor As New Threading.Thread(AddressOf AcceptLoop)
        acceptor.IsBackground = True
        acceptor.Start()
    End Sub

    Private Sub AcceptLoop()
        Do
            Threading.ThreadPool.QueueUserWorkItem(AddressOf Answer, listener.AcceptTcpClient())
        Loop
    End Sub

    Private Sub Answer(ByVal state As Object)
        Using client As Net.Sockets.TcpClient = CType(state, Net.Sockets.TcpClient)
            Dim stream As IO.Stream = client.GetStream()
            Dim reader As New IO.StreamReader(stream, Text.Encoding.ASCII)
            ' A proxy gets the absolute address: GET http://host/path?query HTTP/1.1
            Dim target As String = reader.ReadLine().Split(" "c)(1)
            Dim header As String = reader.ReadLine()
            Do While Not String.IsNullOrEmpty(header)
                header = reader.ReadLine()
            Loop
            Dim status As String = "200 OK"
            Dim body As String = Page(target)
            If body Is Nothing Then
                status = "404 Not Found"
                body = "<html><body>Not found</body></html>"
            End If
            Dim bytes() As Byte = Text.Encoding.UTF8.GetBytes(body)
            Dim head As String = "HTTP/1.1 " & status & vbCrLf & "Content-Type: text/html; charset=utf-8" & vbCrLf &
                "Content-Length: " & bytes.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf
            Dim headBytes() As Byte = Text.Encoding.ASCII.GetBytes(head)
            stream.Write(headBytes, 0, headBytes.Length)
            stream.Write(bytes, 0, bytes.Length)
        End Using
    End Sub

    ''' <summary>The engine's result page for a request target, or Nothing where no engine serves it.</summary>
    Private Function Page(ByVal target As String) As String
        Dim question As Integer = target.IndexOf("?")
        If question = -1 Then Return Nothing
        Dim address As New Uri(target.Substring(0, question))
        If address.AbsolutePath <> "/search" Then Return Nothing
        Dim key As String
        Select Case address.Host.ToLowerInvariant()
            Case "www.google.com" : key = "as_q"
            Case "www.bing.com" : key = "q"
            Case "search.yahoo.com" : key = "p"
            Case Else : Return Nothing
        End Select
        Dim html As New Text.StringBuilder("<html><body>" & vbLf & OwnLinks)
        ' Every match goes on one page and any query parameter other than the key is ignored,
        ' unlike the real engines, which page their results.
        For Each found As String In Search(QueryValue(target.Substring(question + 1), key))
            Dim written As String = found.Replace("&", "&amp;")
            If key = "as_q" Then
                html.Append("<a href=""/url?q=" & written & "&amp;sa=U"">" & written & "</a>" & vbLf)
            Else
                html.Append("<a href=""" & written & """>" & written & "</a>" & vbLf)
            End If
        Next
        Return html.Append("</body></html>").ToString()
    End Function

    Private Shared Function QueryValue(ByVal query As String, ByVal key As String) As String
        For Each pair As String In query.Split("&"c)
            If pair.StartsWith(key & "=") Then
                Return Uri.UnescapeDataString(pair.Substring(key.Length + 1).Replace("+", " "))
            End If
        Next
        Return ""
    End Function

    Private Function Search(ByVal query As String) As List(Of String)
        Dim found As New List(Of String)
        For Each line As String In IO.File.ReadAllLines(indexPath)
            Dim indexed As String = line.Trim()
            If indexed = "" Then Continue For
            If query.StartsWith("site:", StringComparison.OrdinalIgnoreCase) Then
                If indexed.StartsWith(query.Substring(5), StringComparison.OrdinalIgnoreCase) Then found.Add(indexed)
            ElseIf indexed.IndexOf(query, StringComparison.OrdinalIgnoreCase) <> -1 Then
                found.Add(indexed)
            End If
        Next
        Return found
    End Function
End Class
