' Stand-in for the message-board site that alraro reads, which can't be reached here. It serves, on
' 127.0.0.1 (and localhost for the search engine page) at the port it is given, the site top, area
' pages, boards, threads 50 replies a page, single replies and a search engine's results page, each
' made from site-data.txt and the request, in the markup that alraro's parsers look for.
' Usage: mono site.exe PORT [DATAFILE]
Imports System.IO
Imports System.Net
Imports System.Text

''' <summary>
''' Main loads the data file once into the three lists and then serves one request at a time. Answer
''' picks the page by the first path segment and looks items up by the key=value segments. Any
''' lookup that finds nothing, or that throws, becomes a 404 page.
''' </summary>
Module Site

    Class Thread
        Public Area, Category, Board, Id, Title, Previous, [Next], Starter As String
        Public Replies As New List(Of String())
    End Class

    ReadOnly Areas As New List(Of String())
    ReadOnly Boards As New List(Of String())
    ReadOnly Threads As New List(Of Thread)

    Sub Main(args As String())
        Dim dataFile As String = If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "site-data.txt"))
        Load(dataFile)
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & args(0) & "/")
        listener.Prefixes.Add("http://localhost:" & args(0) & "/")
        listener.Start()
        Console.WriteLine("site stand-in on http://127.0.0.1:" & args(0) & "/")
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Dim status As Integer = 200
            Dim page As String = Nothing
            Try
                page = Answer(context.Request.Url)
            Catch ex As Exception
                Console.WriteLine(ex)
            End Try
            If page Is Nothing Then
                status = 404
                page = Html("Not Found", "Not Found", "", "<p>404</p>")
            End If
            Dim bytes As Byte() = Encoding.UTF8.GetBytes(page)
            context.Response.StatusCode = status
            context.Response.ContentType = "text/html; charset=UTF-8"
            context.Response.ContentLength64 = bytes.Length
            context.Response.OutputStream.Write(bytes, 0, bytes.Length)
            context.Response.Close()
        Loop
    End Sub

    ''' <summary>Lines are tab-separated: area, board, thread and res records (see site-data.txt).</summary>
    Sub Load(dataFile As String)
        For Each line As String In File.ReadAllLines(dataFile, Encoding.UTF8)
            If line.Trim() = "" OrElse line.StartsWith("#") Then Continue For
            Dim f As String() = line.Split(ControlChars.Tab)
            Select Case f(0)
                Case "area" : Areas.Add(f)
                Case "board" : Boards.Add(f)
                Case "thread"
                    Threads.Add(New Thread With {.Area = f(1), .Category = f(2), .Board = f(3), .Id = f(4), .Title = f(5),
                                                 .Previous = f(6), .Next = f(7), .Starter = f(8)})
                Case "res"
                    Threads.Find(Function(t) t.Id = f(1)).Replies.Add(New String() {f(2), f(3)})
            End Select
        Next
    End Sub

    ''' <summary>Reads key=value segments of the path, e.g. /thr_res/acode=3/ctgid=104/bid=201/tid=5001/p=2/.</summary>
    Function Keys(url As Uri) As Dictionary(Of String, String)
        Dim result As New Dictionary(Of String, String)
        For Each segment As String In url.AbsolutePath.Split("/"c)
            Dim pair As String() = segment.Split(New Char() {"="c}, 2)
            If pair.Length = 2 Then result(pair(0)) = pair(1)
        Next
        Return result
    End Function

    Function Answer(url As Uri) As String
        Dim kind As String = url.AbsolutePath.Trim("/"c).Split("/"c)(0)
        Dim k As Dictionary(Of String, String) = Keys(url)
        Dim get1 = Function(name As String) If(k.ContainsKey(name), k(name), "")
        Select Case kind
            Case ""
                Dim body As New StringBuilder("<ul>")
                For Each a In Areas
                    body.Append("<li><a href=""/areatop/acode=" & a(1) & "/"">" & a(2) & "</a></li>")
                Next
                Return Html("爆サイ.com", "爆サイ.com", "", body.Append("</ul>").ToString())
            Case "areatop", "areaheader", "areamain", "areamenu"
                Dim area = Areas.Find(Function(a) a(1) = get1("acode"))
                If area Is Nothing Then Return Nothing
                Dim body As New StringBuilder("<ul>")
                For Each b In Boards.FindAll(Function(x) x(1) = area(1))
                    body.Append("<li><a href=""/thr_tl/acode=" & b(1) & "/ctgid=" & b(2) & "/bid=" & b(3) & "/"">" & b(4) & "</a></li>")
                Next
                Return Html(area(2) & "の掲示板 - 爆サイ.com" & area(2), area(2) & "の掲示板", "", body.Append("</ul>").ToString())
            Case "thr_tl"
                Dim board = Boards.Find(Function(b) b(1) = get1("acode") AndAlso b(2) = get1("ctgid") AndAlso b(3) = get1("bid"))
                If board Is Nothing Then Return Nothing
                Dim body As New StringBuilder("<ul>")
                For Each t In Threads.FindAll(Function(x) x.Board = board(3))
                    body.Append("<li><a href=""" & ThreadPath(t) & "tp=1/"">" & t.Title & "</a> (" & t.Replies.Count & ")</li>")
                Next
                Return Html(board(4) & " - 爆サイ.com" & AreaName(board(1)), board(4), "", body.Append("</ul>").ToString())
            Case "thr_res"
                Dim t = Threads.Find(Function(x) x.Id = get1("tid") AndAlso x.Board = get1("bid"))
                If t Is Nothing Then Return Nothing
                Dim pageNumber As Integer = If(get1("p") = "", 1, CInt(get1("p")))
                Return ThreadPage(t, pageNumber)
            Case "thr_res_show"
                Dim t = Threads.Find(Function(x) x.Id = get1("tid") AndAlso x.Board = get1("bid"))
                Dim number As Integer = If(get1("rrid") = "", 0, CInt(get1("rrid")))
                If t Is Nothing OrElse number < 1 OrElse number > t.Replies.Count Then Return Nothing
                Return Html(t.Title & " レスNo." & number & " - 爆サイ.com" & AreaName(t.Area), t.Title, BoardName(t), Reply(t, number))
            Case "search"
                Dim words As String() = If(Web.HttpUtility.ParseQueryString(url.Query)("q"), "").Split(New Char() {" "c, "　"c}, StringSplitOptions.RemoveEmptyEntries)
                Dim body As New StringBuilder("<ul>")
                For Each t In Threads
                    Dim title As String = PageTitle(t)
                    If words.Length > 0 AndAlso Array.TrueForAll(words, Function(w) title.Contains(w)) Then
                        body.Append("<li><a href=""http://127.0.0.1:" & url.Port & ThreadPath(t) & "tp=1/"">" & title & "</a></li>")
                    End If
                Next
                Return Html(String.Join(" ", words) & " - 検索結果", String.Join(" ", words), "", body.Append("</ul>").ToString())
        End Select
        Return Nothing
    End Function

    Function ThreadPath(t As Thread) As String
        Return "/thr_res/acode=" & t.Area & "/ctgid=" & t.Category & "/bid=" & t.Board & "/tid=" & t.Id & "/"
    End Function

    Function AreaName(code As String) As String
        Return Areas.Find(Function(a) a(1) = code)(2)
    End Function

    Function BoardName(t As Thread) As String
        Return Boards.Find(Function(b) b(3) = t.Board)(4)
    End Function

    Function PageTitle(t As Thread) As String
        Return t.Title & " - " & BoardName(t) & " - 爆サイ.com" & AreaName(t.Area)
    End Function

    ''' <summary>Page N holds replies 50(N-1)+1 to 50N; a page past the last holds none.</summary>
    Function ThreadPage(t As Thread, pageNumber As Integer) As String
        Dim body As New StringBuilder()
        body.Append("<table><tr><td class=""thrWholeLeft"">")
        body.Append("<div id=""threadBody"" itemprop=""articlebody"">" & t.Starter & "</div>" & vbLf)
        body.Append("<dl id=""res_list"">" & vbLf)
        For number As Integer = 50 * (pageNumber - 1) + 1 To Math.Min(50 * pageNumber, t.Replies.Count)
            body.Append(" " & Reply(t, number) & vbLf)
        Next
        body.Append("</dl></td><td class=""thrWholeRight"">" & vbLf)
        Dim previous = Threads.Find(Function(x) x.Id = t.Previous)
        Dim [next] = Threads.Find(Function(x) x.Id = t.Next)
        If previous IsNot Nothing Then
            body.Append("<div class=""sre_mae""><span>前スレ</span><a href=""" & ThreadPath(previous) & "tp=1/rw=1/""><div class=""title_overflow"">" & previous.Title & "</div></a></div>" & vbLf)
        End If
        If [next] IsNot Nothing Then
            body.Append("<div class=""sre_tsugi""><span>次スレ</span><a href=""" & ThreadPath([next]) & "tp=1/rw=1/""><div class=""title_overflow"">" & [next].Title & "</div></a></div>" & vbLf)
        End If
        body.Append("</td></tr></table>")
        Return Html(PageTitle(t), t.Title, BoardName(t), body.ToString())
    End Function

    ''' <summary>One reply block; each "&gt;&gt;N" in the text quotes reply N as the site's overlay span.</summary>
    Function Reply(t As Thread, number As Integer) As String
        Dim text As String = t.Replies(number - 1)(1)
        text = RegularExpressions.Regex.Replace(text, ">>(\d+)",
            Function(m)
                Dim quoted As Integer = CInt(m.Groups(1).Value)
                Dim tip As String = If(quoted >= 1 AndAlso quoted <= t.Replies.Count, t.Replies(quoted - 1)(1).Replace("'", "’"), "")
                Return "<span data-tipso='" & tip & "' class=""resOverlay""><a href=""/thr_res_show/acode=" & t.Area & "/ctgid=" & t.Category & "/bid=" & t.Board & "/tid=" & t.Id & "/rrid=" & quoted & "/"">&gt;&gt;" & quoted & "</a></span>"
            End Function)
        Return "<div class=""article res_list_article"" id=""res" & number & """><hr><dt>" & number & " " & t.Replies(number - 1)(0) & "</dt>" & vbLf &
               "<div class=""resbody"">" & text & "<!-- レス用 --></div></div>"
    End Function

    Function Html(title As String, ogTitle As String, siteName As String, body As String) As String
        Return "<!DOCTYPE html>" & vbLf & "<html><head><meta charset=""UTF-8"">" & vbLf &
               "<title>" & title & "</title>" & vbLf &
               "<meta property=""og:title"" content=""" & ogTitle & """>" & vbLf &
               "<meta property=""og:site_name"" content=""" & siteName & """>" & vbLf &
               "</head><body>" & vbLf & body & vbLf & "</body></html>"
    End Function

End Module
