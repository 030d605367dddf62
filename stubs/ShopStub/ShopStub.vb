' Stand-in for the outside web servers that lowprice_checker talks to over HTTP: the Rakuten
' ItemSearch, Amazon Product Advertising ItemSearch and Yahoo Shopping itemSearch APIs, and the
' update server (updates.example). It is not those services: it listens as the program's HTTP
' proxy (http_proxy=http://127.0.0.1:PORT), takes each request by its original host, and answers
' from the data folder:
'   catalog.tsv   shop, title, price, image URL, link: one item a line (Amazon sends no image
'                 for an item without an image URL, as its API does)
'   accounts.tsv  shop, ID, secret key: the IDs each shop knows (and Amazon's secret keys)
'   index.html    the update server's page, read on each request and served as Shift_JIS
' Superscription.exe is served from this program's own folder.
' Usage: mono ShopStub.exe PORT DATA_FOLDER
Imports System.IO
Imports System.Net
Imports System.Security
Imports System.Security.Cryptography
Imports System.Text
Imports System.Web

Module ShopStub

    Private data As String

    Sub Main(ByVal args As String())
        data = args(1)
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://*:" & args(0) & "/")
        listener.Start()
        Console.WriteLine("ShopStub listening on port " & args(0))
        While True
            Dim context As HttpListenerContext = listener.GetContext()
            Try
                Answer(context.Request, context.Response)
            Catch ex As Exception
                Console.Error.WriteLine(ex)
                context.Response.StatusCode = 500
            End Try
            context.Response.Close()
        End While
    End Sub

    Private Sub Answer(ByVal request As HttpListenerRequest, ByVal response As HttpListenerResponse)
        Dim url As Uri = request.Url
        Dim query = HttpUtility.ParseQueryString(url.Query, Encoding.UTF8)
        Console.WriteLine(url.Host & url.PathAndQuery)
        Select Case url.Host & url.AbsolutePath
            Case "api.rakuten.co.jp/rws/3.0/rest"
                Rakuten(query, response)
            Case "webservices.amazon.co.jp/onca/xml"
                Amazon(url, query, response)
            Case "shopping.yahooapis.jp/ShoppingWebService/V1/itemSearch"
                Yahoo(query, response)
            Case "updates.example/00-lowprice/index.html"
                Send(response, 200, "text/html; charset=Shift_JIS", Encoding.GetEncoding("Shift_JIS").GetBytes(File.ReadAllText(Path.Combine(data, "index.html"))))
            Case "updates.example/00-lowprice/Superscription.exe"
                Send(response, 200, "application/octet-stream", File.ReadAllBytes(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Superscription.exe")))
            Case Else
                Send(response, 404, "text/plain", Encoding.UTF8.GetBytes("not found"))
        End Select
    End Sub

    Private Sub Rakuten(ByVal query As Specialized.NameValueCollection, ByVal response As HttpListenerResponse)
        If Secret("rakuten", query("developerId")) Is Nothing Then
            SendXml(response, 400, "<Response><Status>ClientError</Status><StatusMsg>developerId is not valid</StatusMsg></Response>")
            Exit Sub
        End If
        Dim items = Found("rakuten", query("keyword"), query("minPrice"), query("maxPrice"), query("NGKeyword"), query("sort"), "itemPrice", 30)
        Dim xml As New StringBuilder("<Response><Status>Success</Status><count>" & items.Count & "</count><Items>" & vbLf)
        For Each item In items
            xml.Append("<Item><itemName>" & item.Title & "</itemName><itemPrice>" & item.Price & "</itemPrice><mediumImageUrl>" & item.Image & "</mediumImageUrl><affiliateUrl>" & item.Link & "</affiliateUrl></Item>" & vbLf)
        Next
        SendXml(response, 200, xml.Append("</Items></Response>").ToString())
    End Sub

    Private Sub Amazon(ByVal url As Uri, ByVal query As Specialized.NameValueCollection, ByVal response As HttpListenerResponse)
        Dim key As String = Secret("amazon", query("AWSAccessKeyId"))
        If key Is Nothing OrElse query("Signature") <> Signature(url.Host, key, query) Then
            SendXml(response, 403, "<ItemSearchErrorResponse><Error><Code>SignatureDoesNotMatch</Code><Message>The request signature we calculated does not match the signature you provided.</Message></Error></ItemSearchErrorResponse>")
            Exit Sub
        End If
        Dim items = Found("amazon", query("Keywords"), Nothing, Nothing, Nothing, Nothing, Nothing, 10)
        Dim xml As New StringBuilder("<ItemSearchResponse><Items><Request><IsValid>True</IsValid></Request><TotalResults>" & items.Count & "</TotalResults>" & vbLf)
        For Each item In items
            xml.Append("<Item><DetailPageURL>" & item.Link & "</DetailPageURL>" & If(item.Image = "", "", "<MediumImage><URL>" & item.Image & "</URL></MediumImage>") & "<ItemAttributes><Title>" & item.Title & "</Title></ItemAttributes><Offers><Offer><OfferListing><Price><Amount>" & item.Price & "</Amount><CurrencyCode>JPY</CurrencyCode></Price></OfferListing></Offer></Offers></Item>" & vbLf)
        Next
        SendXml(response, 200, xml.Append("</Items></ItemSearchResponse>").ToString())
    End Sub

    ''' <summary>The request's HMAC-SHA256 signature: its parameters but Signature, sorted and percent-encoded.</summary>
    Private Function Signature(ByVal host As String, ByVal key As String, ByVal query As Specialized.NameValueCollection) As String
        Dim names As List(Of String) = query.AllKeys.Where(Function(n) n <> "Signature").ToList()
        names.Sort(AddressOf String.CompareOrdinal)
        Dim canonical As String = String.Join("&", names.Select(Function(n) Encode(n) & "=" & Encode(query(n))))
        Dim hmac As New HMACSHA256(Encoding.UTF8.GetBytes(key))
        Return Convert.ToBase64String(hmac.ComputeHash(Encoding.UTF8.GetBytes("GET" & vbLf & host & vbLf & "/onca/xml" & vbLf & canonical)))
    End Function

    ''' <summary>RFC 3986: every UTF-8 byte but the unreserved letters, digits and -_.~ as %XX.</summary>
    Private Function Encode(ByVal text As String) As String
        Dim result As New StringBuilder
        For Each b As Byte In Encoding.UTF8.GetBytes(text)
            Dim c As Char = ChrW(b)
            If (c >= "A"c AndAlso c <= "Z"c) OrElse (c >= "a"c AndAlso c <= "z"c) OrElse (c >= "0"c AndAlso c <= "9"c) OrElse "-_.~".IndexOf(c) >= 0 Then
                result.Append(c)
            Else
                result.Append("%" & b.ToString("X2"))
            End If
        Next
        Return result.ToString()
    End Function

    Private Sub Yahoo(ByVal query As Specialized.NameValueCollection, ByVal response As HttpListenerResponse)
        If Secret("yahoo", query("appid")) Is Nothing Then
            SendXml(response, 400, "<Error><Message>Your Request was Forbidden: appid is not valid</Message></Error>")
            Exit Sub
        End If
        Dim hits As Integer = If(query("hits") Is Nothing, 20, Math.Min(50, CInt(query("hits"))))
        Dim items = Found("yahoo", query("query"), query("price_from"), query("price_to"), Nothing, query("sort"), "price", hits)
        Dim xml As New StringBuilder("<ResultSet totalResultsReturned=""" & items.Count & """><Result>" & vbLf)
        For i As Integer = 0 To items.Count - 1
            Dim item = items(i)
            xml.Append("<Hit index=""" & (i + 1) & """><Name>" & item.Title & "</Name><Url>" & item.Link & "</Url><Availability>instock</Availability><Image><Medium>" & item.Image & "</Medium></Image><Price>" & item.Price & "</Price></Hit>" & vbLf)
        Next
        SendXml(response, 200, xml.Append("</Result></ResultSet>").ToString())
    End Sub

    ''' <summary>The ID's secret key ("" where it has none) when the shop knows the ID, else Nothing.</summary>
    Private Function Secret(ByVal shop As String, ByVal id As String) As String
        For Each fields In Rows("accounts.tsv")
            If fields(0) = shop AndAlso fields(1) = id Then Return If(fields.Length > 2, fields(2), "")
        Next
        Return Nothing
    End Function

    Private Class Item
        Public Title, Image, Link As String
        Public Price As Integer
    End Class

    ''' <summary>
    ''' The shop's items whose titles hold every word of the keyword, within the price range, without
    ''' the exclude word, sorted by "+field" (ascending) or "-field" (descending), at most max of them.
    ''' </summary>
    Private Function Found(ByVal shop As String, ByVal keyword As String, ByVal low As String, ByVal high As String, ByVal exclude As String, ByVal sort As String, ByVal priceField As String, ByVal max As Integer) As List(Of Item)
        Dim words As String() = If(keyword, "").Split(New Char() {" "c, "　"c}, StringSplitOptions.RemoveEmptyEntries)
        Dim items As New List(Of Item)
        For Each fields In Rows("catalog.tsv")
            Dim item As New Item With {.Title = SecurityElement.Escape(fields(1)), .Price = CInt(fields(2)), .Image = SecurityElement.Escape(fields(3)), .Link = SecurityElement.Escape(fields(4))}
            If fields(0) <> shop OrElse words.Length = 0 OrElse Not words.All(Function(w) fields(1).Contains(w)) Then Continue For
            If low <> "" AndAlso item.Price < CInt(low) Then Continue For
            If high <> "" AndAlso item.Price > CInt(high) Then Continue For
            If exclude <> "" AndAlso fields(1).Contains(exclude) Then Continue For
            items.Add(item)
        Next
        If sort = "+" & priceField Then items = items.OrderBy(Function(i) i.Price).ToList()
        If sort = "-" & priceField Then items = items.OrderByDescending(Function(i) i.Price).ToList()
        Return items.Take(max).ToList()
    End Function

    Private Function Rows(ByVal name As String) As IEnumerable(Of String())
        Return File.ReadAllLines(Path.Combine(data, name), Encoding.UTF8).Where(Function(l) l <> "" AndAlso Not l.StartsWith("#")).Select(Function(l) l.Split(ControlChars.Tab))
    End Function

    Private Sub SendXml(ByVal response As HttpListenerResponse, ByVal status As Integer, ByVal xml As String)
        Send(response, status, "text/xml; charset=UTF-8", Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""UTF-8""?>" & vbLf & xml))
    End Sub

    Private Sub Send(ByVal response As HttpListenerResponse, ByVal status As Integer, ByVal type As String, ByVal body As Byte())
        response.StatusCode = status
        response.ContentType = type
        response.OutputStream.Write(body, 0, body.Length)
    End Sub
End Module
