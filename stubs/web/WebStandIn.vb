' Stand-in for the web services the program reads, which can't be reached here: one local server that
' the program reaches through http_proxy, so the addresses in the program stay as they are. Every
' answer is built from the request (the name or words asked for), in the shape the program reads:
' - www.imdb.com: the find page, a title page and its media page, leading to a poster;
' - www.coverapp.example: the licence check, which always refuses the key;
' - itunes.apple.com/search: the movie metadata (JSON);
' - api.acoustid.org/v2/lookup: the recording of a fingerprint (JSON);
' - ws.audioscrobbler.com track.getInfo: the track information (XML);
' - any address ending in .jpg: a JPEG drawn from the name in the address.
' Start: mono WebStandIn.exe PORT
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Text.RegularExpressions
Imports System.Web

Module WebStandIn
    Sub Main(ByVal args() As String)
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://*:" & args(0) & "/")
        listener.Start()
        Console.WriteLine("Web stand-in on port " & args(0))
        While True
            Dim context As HttpListenerContext = listener.GetContext()
            Try
                Answer(context)
            Catch ex As Exception
                Console.Error.WriteLine(ex.Message)
            End Try
            context.Response.Close()
        End While
    End Sub

    Private Sub Answer(ByVal context As HttpListenerContext)
        Dim url As Uri = context.Request.Url
        Dim query As Specialized.NameValueCollection = HttpUtility.ParseQueryString(url.Query)
        Dim path As String = HttpUtility.UrlDecode(url.AbsolutePath)
        Dim body As Byte()
        Dim kind As String = "text/html; charset=utf-8"
        If path.EndsWith(".jpg", StringComparison.OrdinalIgnoreCase) Then
            body = Poster(path)
            kind = "image/jpeg"
        ElseIf url.Host = "www.imdb.com" AndAlso path = "/find" Then
            Dim name As String = query("q")
            body = Text("<html><body><h3 class=""findSectionHeader""><a name=""tt""></a>Titles</h3><table><tr><td class=""primary_photo""><a href=""/title/tt-" & Uri.EscapeDataString(name) & "/?ref_=fn_al_tt_1"" ><img src=""http://ia.media-imdb.com/images/M/" & Uri.EscapeDataString(name) & "_small.jpg"" /></a></td><td>" & HttpUtility.HtmlEncode(name) & "</td></tr></table></body></html>")
        ElseIf url.Host = "www.imdb.com" AndAlso path.StartsWith("/title/tt-") AndAlso path.Contains("/mediaviewer/") Then
            Dim name As String = path.Split("/"c)(2).Substring(3)
            body = Text("<html><body><div class=""media""><img class=""cursor-default"" src=""http://ia.media-imdb.com/images/M/" & Uri.EscapeDataString(name) & "_poster.jpg"" /></div></body></html>")
        ElseIf url.Host = "www.imdb.com" AndAlso path.StartsWith("/title/tt-") Then
            Dim name As String = path.Split("/"c)(2).Substring(3)
            body = Text("<html><body><h1>" & HttpUtility.HtmlEncode(name) & "</h1><div class=""poster""><a href=""/title/tt-" & Uri.EscapeDataString(name) & "/mediaviewer/rm1/""> <img alt=""" & HttpUtility.HtmlEncode(name) & " Poster"" src=""x.jpg"" /></a></div></body></html>")
        ElseIf url.Host = "www.coverapp.example" Then
            body = Text("--KEYREFUSED-- " & HttpUtility.HtmlEncode(query("key")))
        ElseIf url.Host = "itunes.apple.com" AndAlso path = "/search" Then
            kind = "application/json"
            body = Text(Movies(query("term")))
        ElseIf url.Host = "api.acoustid.org" Then
            kind = "application/json"
            body = Text(Recording(query("fingerprint"), query("duration")))
        ElseIf url.Host = "ws.audioscrobbler.com" Then
            kind = "text/xml; charset=utf-8"
            body = Text(TrackInfo(query("artist"), query("track")))
        Else
            context.Response.StatusCode = 404
            body = Text("Not found")
        End If
        context.Response.ContentType = kind
        context.Response.OutputStream.Write(body, 0, body.Length)
    End Sub

    Private Function Text(ByVal value As String) As Byte()
        Return Encoding.UTF8.GetBytes(value)
    End Function

    Private Function Json(ByVal value As String) As String
        Return """" & HttpUtility.JavaScriptStringEncode(value) & """"
    End Function

    ' A number from 0 to range - 1 that stays the same for the same words.
    Private Function Pick(ByVal words As String, ByVal range As Integer) As Integer
        Dim sum As Integer = 0
        For Each c As Char In words
            sum = (sum * 31 + AscW(c)) Mod 100003
        Next
        Return sum Mod range
    End Function

    ' The movies found for the term: the term itself, then the same title with each of its words.
    Private Function Movies(ByVal term As String) As String
        Dim genres() As String = {"Drama", "Comedy", "Action & Adventure", "Sci-Fi & Fantasy", "Documentary"}
        Dim ratings() As String = {"G", "PG", "PG-13", "R"}
        Dim titles As New List(Of String) From {term}
        For Each word As String In term.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries).Take(2)
            If word <> term Then titles.Add(term & ": " & word)
        Next
        Dim results As New List(Of String)
        For Each title As String In titles
            results.Add("{""wrapperType"":""track"",""kind"":""feature-movie"",""trackName"":" & Json(title) &
                        ",""artistName"":" & Json("Director of " & title) &
                        ",""releaseDate"":""" & (1970 + Pick(title, 50)) & "-06-01T07:00:00Z""" &
                        ",""primaryGenreName"":" & Json(genres(Pick(title, genres.Length))) &
                        ",""contentAdvisoryRating"":" & Json(ratings(Pick(title, ratings.Length))) &
                        ",""shortDescription"":" & Json("The story of " & title & ".") &
                        ",""longDescription"":" & Json("The story of " & title & ", told from its beginning to its end.") &
                        ",""artworkUrl100"":" & Json("http://is1.mzstatic.com/image/thumb/" & Uri.EscapeDataString(title) & "/100x100bb.jpg") & "}")
        Next
        Return "{""resultCount"":" & results.Count & ",""results"":[" & String.Join(",", results) & "]}"
    End Function

    ' The recording of a fingerprint: its title and artist are made from the fingerprint and duration.
    Private Function Recording(ByVal fingerprint As String, ByVal duration As String) As String
        If String.IsNullOrEmpty(fingerprint) Then Return "{""status"":""error"",""error"":{""code"":2,""message"":""missing fingerprint""}}"
        Dim mark As String = fingerprint.Substring(0, Math.Min(6, fingerprint.Length))
        Return "{""status"":""ok"",""results"":[{""id"":" & Json(mark) & ",""score"":0.95,""recordings"":[{""id"":" & Json(mark & duration) &
               ",""title"":" & Json("Song " & mark) & ",""duration"":" & Val(duration) & ",""artists"":[{""name"":" & Json("Band " & duration & "s") & "}]}]}]}"
    End Function

    ' The track information for an artist and title.
    Private Function TrackInfo(ByVal artist As String, ByVal track As String) As String
        Dim genres() As String = {"rock", "pop", "jazz", "hip-hop", "classic rock", "electronic"}
        Dim e As Func(Of String, String) = AddressOf HttpUtility.HtmlEncode
        Return "<?xml version=""1.0"" encoding=""utf-8""?><lfm status=""ok""><track><name>" & e(track) & "</name><artist><name>" & e(artist) & "</name></artist>" &
               "<album position=""" & (1 + Pick(track, 12)) & """><artist>" & e(artist) & "</artist><title>" & e(artist & " Collection") & "</title>" &
               "<image size=""small"">http://userserve-ak.last.fm/serve/34s/" & Uri.EscapeDataString(artist & " - " & track) & ".jpg</image>" &
               "<image size=""extralarge"">http://userserve-ak.last.fm/serve/300x300/" & Uri.EscapeDataString(artist & " - " & track) & ".jpg</image></album>" &
               "<toptags><tag><name>" & genres(Pick(artist, genres.Length)) & "</name></tag></toptags>" &
               "<wiki><published>Sun, 01 Jun " & (1970 + Pick(artist & track, 50)) & " 12:00:00 +0000</published><summary><![CDATA[" & e(track) & " by " & e(artist) & ".]]></summary></wiki></track></lfm>"
    End Function

    ' A JPEG showing the name in the address, in the size the address names (WxH), else a poster's.
    Private Function Poster(ByVal path As String) As Byte()
        Dim name As String = IO.Path.GetFileNameWithoutExtension(path)
        If Regex.IsMatch(name, "^\d+x\d+") Then name = path.Split("/"c).Reverse().Skip(1).First()
        Dim size As Match = Regex.Match(path, "/(\d+)x(\d+)")
        Dim width As Integer = If(size.Success, CInt(size.Groups(1).Value), 300)
        Dim height As Integer = If(size.Success, CInt(size.Groups(2).Value), 450)
        Using picture As New Bitmap(width, height), g As Graphics = Graphics.FromImage(picture), data As New MemoryStream()
            g.Clear(Color.FromArgb(40 + Pick(name, 150), 40 + Pick(name & "g", 150), 40 + Pick(name & "b", 150)))
            g.DrawString(name, New Font(FontFamily.GenericSansSerif, Math.Max(8, width \ 15)), Brushes.White, New RectangleF(8, 8, width - 16, height - 16))
            picture.Save(data, ImageFormat.Jpeg)
            Return data.ToArray()
        End Using
    End Function
End Module
