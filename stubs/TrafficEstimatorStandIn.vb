' Stand-in for the AdWords v2 TrafficEstimatorService, which can't be had here: a plain HTTP
' listener on loopback that answers the estimateKeywordList SOAP call. Each figure is worked out
' from the request's own keyword text, maxCpc and match type; it is no model of real traffic.
' Usage: adwords-standin.exe [port]   (default 8089, listens on http://127.0.0.1:port/)
Imports System.Globalization
Imports System.Net
Imports System.Text
Imports System.Xml

Public Class TrafficEstimatorStandIn

    Const SoapNs As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Const ServiceNs As String = "https://adwords.google.com/api/adwords/v2"

    Public Shared Sub Main(ByVal args() As String)
        Dim port As String = "8089"
        If args.Length > 0 Then port = args(0)
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
        Console.WriteLine("TrafficEstimatorService stand-in on http://127.0.0.1:" & port & "/")
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Dim request As New XmlDocument()
            Dim answer As String
            Try
                request.Load(context.Request.InputStream)
                answer = Estimate(request)
                context.Response.StatusCode = 200
            Catch ex As Exception
                answer = "<soap:Fault><faultcode>soap:Server</faultcode><faultstring>" & System.Security.SecurityElement.Escape(ex.Message) & "</faultstring></soap:Fault>"
                context.Response.StatusCode = 500
            End Try
            Dim body As Byte() = Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""" & SoapNs & """><soap:Body>" & answer & "</soap:Body></soap:Envelope>")
            context.Response.ContentType = "text/xml; charset=utf-8"
            context.Response.OutputStream.Write(body, 0, body.Length)
            context.Response.Close()
        Loop
    End Sub

    ' Answers one KeywordEstimate per keywordRequests element, in request order.
    Private Shared Function Estimate(ByVal request As XmlDocument) As String
        Dim ns As New XmlNamespaceManager(request.NameTable)
        ns.AddNamespace("soap", SoapNs)
        ns.AddNamespace("a", ServiceNs)
        Dim header As String
        For Each header In New String() {"email", "password", "token"}
            ' Any non-empty value passes this check, unlike the real AdWords service, which
            ' rejected an email, password or developer token it did not accept; wrong credentials
            ' therefore fail only against the real service.
            If HeaderText(request, ns, header) = "" Then Throw New ApplicationException("The " & header & " header is empty.")
        Next
        Dim method As XmlNode = request.SelectSingleNode("/soap:Envelope/soap:Body/a:estimateKeywordList", ns)
        If method Is Nothing Then Throw New ApplicationException("Only estimateKeywordList is served.")
        Dim result As New StringBuilder("<estimateKeywordListResponse xmlns=""" & ServiceNs & """>")
        Dim keyword As XmlNode
        For Each keyword In method.SelectNodes("a:keywordRequests", ns)
            result.Append(KeywordEstimate(keyword, ns))
        Next
        Return result.Append("</estimateKeywordListResponse>").ToString()
    End Function

    Private Shared Function HeaderText(ByVal request As XmlDocument, ByVal ns As XmlNamespaceManager, ByVal name As String) As String
        Dim node As XmlNode = request.SelectSingleNode("/soap:Envelope/soap:Header/a:" & name, ns)
        If node Is Nothing Then Return ""
        Return node.InnerText.Trim()
    End Function

    Private Shared Function KeywordEstimate(ByVal keyword As XmlNode, ByVal ns As XmlNamespaceManager) As String
        Dim text As String = ChildText(keyword, ns, "text")
        If text = "" Then Throw New ApplicationException("A keyword's text is empty.")
        Dim maxCpcText As String = ChildText(keyword, ns, "maxCpc")
        Dim maxCpc As Long = 0
        If maxCpcText <> "" Then maxCpc = Long.Parse(maxCpcText, CultureInfo.InvariantCulture)
        ' Broader matches reach more searches.
        Dim reach As Integer
        Select Case ChildText(keyword, ns, "type")
            Case "Exact" : reach = 1
            Case "Phrase" : reach = 2
            Case Else : reach = 3
        End Select
        ' A number drawn from the letters and their places, so that each keyword gets its own.
        Dim weight As Integer = 0
        Dim i As Integer
        For i = 0 To text.Length - 1
            weight = (weight * 31 + AscW(text.Chars(i))) Mod 997
        Next
        Dim bidCents As Long = maxCpc \ 10000
        Dim impressions As Long = (weight + 1) * reach + bidCents
        Dim notShown As Long = (weight Mod 50) * reach * 100 \ (bidCents + 100)
        Dim ctr As Single = CSng((weight Mod 40 + 1) * reach / 1000.0 + bidCents / 100000.0)
        Dim cpc As Long = maxCpc * (weight Mod 9 + 1) \ 10 + reach * 10000
        Dim position As Single = CSng(1 + (weight Mod 7) + 100.0 / (bidCents + 100) / reach)
        Return String.Format(CultureInfo.InvariantCulture, _
            "<estimateKeywordListReturn><impressions>{0}</impressions><ctr>{1}</ctr><cpc>{2}</cpc><avgPosition>{3}</avgPosition><notShownPerDay>{4}</notShownPerDay></estimateKeywordListReturn>", _
            impressions, ctr, cpc, position, notShown)
    End Function

    Private Shared Function ChildText(ByVal node As XmlNode, ByVal ns As XmlNamespaceManager, ByVal name As String) As String
        Dim child As XmlNode = node.SelectSingleNode("a:" & name, ns)
        If child Is Nothing Then Return ""
        Return child.InnerText
    End Function
End Class
