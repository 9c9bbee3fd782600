' Stand-in for the search engines that the program reads (www.yahoo.co.jp, search.yahoo.co.jp and
' www.google.co.jp), which cannot be reached here. The program is started with http_proxy pointing at
' this server, which answers the proxy requests on 127.0.0.1: it searches listings.txt (beside it) for
' the query and renders each engine's page with the ids that MainForm reads.
' Usage: mono SearchServer.exe PORT YAHOO_LOCATION
Public Module SearchServer

    ' The place Yahoo believes the user is in, and the one the Google location form set last.
    Private fYahooLocation As String
    Private fGoogleLocation As String = ""

    Public Sub Main(args As String())
        fYahooLocation = args(1)
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Do
            Using client As TcpClient = listener.AcceptTcpClient()
                Serve(client.GetStream())
            End Using
        Loop
    End Sub

    ''' <summary>
    ''' Reads one request (`GET http://HOST/PATH?QUERY HTTP/1.1`, or a path with a Host header) and
    ''' answers it.
    ''' </summary>
    Private Sub Serve(stream As NetworkStream)
        Dim reader As New StreamReader(stream, Encoding.ASCII)
        Dim target As String = reader.ReadLine().Split(" "c)(1)
        Dim host As String = ""
        Dim line As String = reader.ReadLine()
        Do While line <> ""
            If line.StartsWith("Host:", StringComparison.OrdinalIgnoreCase) Then
                host = line.Substring(5).Trim()
            End If
            line = reader.ReadLine()
        Loop
        Dim url As New Uri(If(target.StartsWith("/"), "http://" & host & target, target))

        Dim page As String = Render(url.Host.ToLower(), url.AbsolutePath, ParseQuery(url.Query))
        Dim body As Byte() = Encoding.UTF8.GetBytes(If(page, "<html><body>Not Found</body></html>"))
        Dim head As Byte() = Encoding.ASCII.GetBytes(If(page Is Nothing, "HTTP/1.1 404 Not Found", "HTTP/1.1 200 OK") & vbCrLf &
            "Content-Type: text/html; charset=utf-8" & vbCrLf & "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
        stream.Write(head, 0, head.Length)
        stream.Write(body, 0, body.Length)
    End Sub

    ''' <summary>
    ''' The query's fields, their values decoded as UTF-8.
    ''' </summary>
    Private Function ParseQuery(query As String) As Dictionary(Of String, String)
        Dim fields As New Dictionary(Of String, String)
        For Each pair As String In query.TrimStart("?"c).Split({"&"c}, StringSplitOptions.RemoveEmptyEntries)
            Dim parts As String() = pair.Split({"="c}, 2)
            fields(Uri.UnescapeDataString(parts(0))) = Uri.UnescapeDataString(If(parts.Length > 1, parts(1), ""))
        Next
        Return fields
    End Function

    ''' <summary>
    ''' The page for a host and path, or Nothing when there is none.
    ''' </summary>
    Private Function Render(host As String, path As String, query As Dictionary(Of String, String)) As String
        If host = "www.yahoo.co.jp" And path = "/" Then
            Return Html("Yahoo! JAPAN", "<div id=""pbwlocation"">" & Escape(fYahooLocation) & "</div>")
        End If
        If host = "search.yahoo.co.jp" And path = "/search" And query.ContainsKey("p") Then
            Dim found As List(Of String()) = Search(query("p"))
            Return Html(query("p") & " - Yahoo!検索",
                        List("so1", found, "top") & List("so2", found, "bottom") & List("so3", found, "side") & List("ws2m", found, "web"))
        End If
        If host = "www.google.co.jp" And path = "/search" And query.ContainsKey("q") Then
            ' The location form sends its first field, near, with the query.
            If query.ContainsKey("near") Then
                fGoogleLocation = query("near")
            End If
            Dim found As List(Of String()) = Search(query("q"))
            Return Html(query("q") & " - Google 検索",
                        "<form id=""change_location_form"" action=""/search""><input name=""near"" value=""" & Escape(fGoogleLocation) & """>" &
                        "<input type=""hidden"" name=""q"" value=""" & Escape(query("q")) & """><input type=""submit"" value=""現在地を変更""></form>" &
                        List("tads", found, "top") & List("tadsb", found, "bottom") & List("mbend", found, "side") & List("ires", found, "web", "map"))
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' The listings whose words hold every word of the query, in the order of listings.txt. A listing's
    ''' fields: section, words, title, URL and, for a map listing, its location.
    ''' </summary>
    Private Function Search(query As String) As List(Of String())
        Dim words As String() = query.Split({" "c, "　"c}, StringSplitOptions.RemoveEmptyEntries)
        Dim found As New List(Of String())
        For Each line As String In File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "listings.txt"), Encoding.UTF8)
            Dim listing As String() = line.Split(vbTab)
            If Not line.StartsWith("#") And listing.Length >= 4 AndAlso words.Length > 0 AndAlso
                words.All(Function(word) listing(1).Split(" "c).Contains(word)) Then
                found.Add(listing)
            End If
        Next
        Return found
    End Function

    ''' <summary>
    ''' A UL of the given id holding the listings of the given sections, each LI with its title and URL;
    ''' a map listing only where its location is the one the Google form set, and marked プレイスページ.
    ''' No listing, no list: the page then lacks the id.
    ''' </summary>
    Private Function List(id As String, found As List(Of String()), ParamArray sections As String()) As String
        Dim items As New StringBuilder()
        For Each listing As String() In found
            If sections.Contains(listing(0)) And (listing(0) <> "map" OrElse (listing.Length > 4 AndAlso listing(4) = fGoogleLocation)) Then
                items.Append("<li><a href=""http://" & Escape(listing(3)) & """>" & Escape(listing(2)) & "</a> <cite>" &
                             Escape(listing(3)) & "</cite>" & If(listing(0) = "map", " プレイスページ", "") & "</li>")
            End If
        Next
        If items.Length = 0 Then
            Return ""
        End If
        Return "<ul id=""" & id & """>" & items.ToString() & "</ul>"
    End Function

    Private Function Escape(text As String) As String
        Return text.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;").Replace("""", "&quot;")
    End Function

    Private Function Html(title As String, body As String) As String
        Return "<!DOCTYPE html><html><head><meta charset=""utf-8""><title>" & Escape(title) & "</title></head><body>" & body & "</body></html>"
    End Function
End Module
