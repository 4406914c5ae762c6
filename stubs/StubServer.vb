' Stand-in for the outside web sources that EDC46 fetches from: the grid operator's JSON web API
' (day-ahead and real-time prices, with a subscription key), its published price pages and a
' weather forecast page. It listens on localhost and computes every answer at request time from
' prices.csv, temps.csv and keys.txt in its folder.
Imports System.Collections.Generic
Imports System.Globalization
Imports System.IO
Imports System.Linq
Imports System.Net
Imports System.Text
Imports System.Web.Script.Serialization

''' <summary>
''' Serves requests one at a time in an endless loop: Main hands each request to Answer, which picks
''' a reply by URL path and sets the status and content type through its ByRef arguments. Any
''' exception thrown while answering becomes a 400 reply carrying the exception message. The CSV and
''' key files are read again for every request, so edits to them change the next answer without a
''' restart. The two JSON paths first require the key header to match a line of keys.txt. They then
''' filter price rows by node and hour, keep only the requested fields and page the result with
''' startRow and rowCount.
''' </summary>
Module StubServer
    Dim DataDir As String = AppDomain.CurrentDomain.BaseDirectory

    Sub Main(ByVal args As String())
        Dim Port As String = If(args.Length > 0, args(0), "8790")
        Dim Listener As New HttpListener
        Listener.Prefixes.Add("http://localhost:" & Port & "/")
        Listener.Start()
        Console.WriteLine("Stand-in web sources listening on http://localhost:" & Port & "/")
        Do
            Dim Ctx As HttpListenerContext = Listener.GetContext()
            Dim Status As Integer = 200
            Dim ContentType As String = "text/html"
            Dim Body As String
            Try
                Body = Answer(Ctx.Request, Status, ContentType)
            Catch ex As Exception
                Status = 400
                Body = "Bad request: " & ex.Message
            End Try
            Console.WriteLine(Status & " " & Ctx.Request.Url.PathAndQuery)
            Dim Bytes As Byte() = Encoding.UTF8.GetBytes(Body)
            Ctx.Response.StatusCode = Status
            Ctx.Response.ContentType = ContentType & "; charset=utf-8"
            Ctx.Response.ContentLength64 = Bytes.Length
            Ctx.Response.OutputStream.Write(Bytes, 0, Bytes.Length)
            Ctx.Response.Close()
        Loop
    End Sub

    Private Function Answer(ByVal Request As HttpListenerRequest, ByRef Status As Integer, ByRef ContentType As String) As String
        Dim UrlPath As String = Request.Url.AbsolutePath
        Dim Query As Specialized.NameValueCollection = Request.QueryString
        If UrlPath = "/api/v1/da_hrl_lmps" Or UrlPath = "/api/v1/rt_hrl_lmps" Then
            ContentType = "application/json"
            If Not ReadLines("keys.txt").Contains(Request.Headers("Ocp-Apim-Subscription-Key")) Then
                Status = 401
                Return "{""statusCode"":401,""message"":""Access denied due to invalid subscription key.""}"
            End If
            If UrlPath = "/api/v1/da_hrl_lmps" Then Return DayAheadJson(Query)
            Return RealTimeJson(Query)
        End If
        Dim Match As RegularExpressions.Match = RegularExpressions.Regex.Match(UrlPath, "^/pub/account/lmpda/(\d{8})-da\.csv$")
        If Match.Success Then
            ContentType = "text/csv"
            Dim Day As Date = Date.ParseExact(Match.Groups(1).Value, "yyyyMMdd", CultureInfo.InvariantCulture)
            Dim Csv As New StringBuilder("datetime_beginning_ept,pnode_id,pnode_name,total_lmp_da" & vbCrLf)
            For Each P As String() In Prices()
                Csv.Append(Day.AddHours(CInt(P(2))).ToString("yyyy-MM-dd HH:mm") & "," & P(0) & "," & P(1) & "," & P(3) & vbCrLf)
            Next
            Return Csv.ToString
        End If
        If UrlPath = "/pub/account/lmpgen/lmppost.html" Then
            Dim Hour As Integer = Date.Now.Hour
            Dim Rows As New StringBuilder
            For Each P As String() In Prices().Where(Function(R) CInt(R(2)) = Hour)
                Rows.Append("<tr><td>" & P(0) & "</td><td>" & WebUtility.HtmlEncode(P(1)) & "</td><td>" & P(4) & "</td></tr>" & vbCrLf)
            Next
            Return Page("Real-Time LMP for " & Date.Today.AddHours(Hour).ToString("yyyy-MM-dd HH:mm"),
                "<tr><th>pnode_id</th><th>pnode_name</th><th>total_lmp_rt</th></tr>" & vbCrLf & Rows.ToString)
        End If
        If UrlPath = "/cgi-bin/findweather/getForecast" Then
            Dim Temps As List(Of String()) = ReadRows("temps.csv")
            Dim Start As Date = Date.Today.AddHours(Date.Now.Hour)
            Dim Rows As New StringBuilder
            For h As Integer = 0 To 23
                Rows.Append("<tr><td>" & Start.AddHours(h).ToString("yyyy-MM-dd HH:mm") & "</td><td>" & Temps(Start.AddHours(h).Hour)(1) & "</td></tr>" & vbCrLf)
            Next
            Return Page("Hourly forecast for " & WebUtility.HtmlEncode(Query("query")),
                "<tr><th>Hour</th><th>Temperature (F)</th></tr>" & vbCrLf & Rows.ToString)
        End If
        Status = 404
        Return "Not found"
    End Function

    ' The node's 24 hours of the requested date, in the requested fields.
    Private Function DayAheadJson(ByVal Query As Specialized.NameValueCollection) As String
        Dim Day As Date = Date.ParseExact(Query("datetime_beginning_ept"), "yyyy-MM-dd", CultureInfo.InvariantCulture)
        Dim Items As New List(Of Dictionary(Of String, Object))
        For Each P As String() In Prices().Where(Function(R) R(0) = Query("pnode_id"))
            Items.Add(Item(Query("fields"), Day.AddHours(CInt(P(2))).ToString("yyyy-MM-ddTHH:mm:ss"), P, 3, "datetime_beginning_ept", "total_lmp_da"))
        Next
        Return ItemsJson(Items, Query)
    End Function

    ' The node's hours of the requested UTC day up to the requested instant.
    Private Function RealTimeJson(ByVal Query As Specialized.NameValueCollection) As String
        Dim Instant As Date = Date.Parse(Query("datetime_beginning_utc"), CultureInfo.InvariantCulture,
            DateTimeStyles.AdjustToUniversal Or DateTimeStyles.AssumeUniversal)
        Dim Items As New List(Of Dictionary(Of String, Object))
        For Each P As String() In Prices().Where(Function(R) R(0) = Query("pnode_id") And Instant.Date.AddHours(CInt(R(2))) <= Instant)
            Items.Add(Item(Query("Fields"), Instant.Date.AddHours(CInt(P(2))).ToString("yyyy-MM-ddTHH:mm:ss"), P, 4, "datetime_beginning_utc", "total_lmp_rt"))
        Next
        If String.Equals(Query("Order"), "Desc", StringComparison.OrdinalIgnoreCase) Then Items.Reverse()
        Return ItemsJson(Items, Query)
    End Function

    Private Function Item(ByVal Fields As String, ByVal Begin As String, ByVal P As String(), ByVal PriceColumn As Integer,
            ByVal BeginName As String, ByVal PriceName As String) As Dictionary(Of String, Object)
        Dim All As New Dictionary(Of String, Object) From {
            {BeginName, Begin}, {"pnode_id", CLng(P(0))}, {"pnode_name", P(1)},
            {PriceName, Decimal.Parse(P(PriceColumn), CultureInfo.InvariantCulture)}}
        If String.IsNullOrEmpty(Fields) Then Return All
        Return All.Where(Function(F) Fields.Split(","c).Contains(F.Key)).ToDictionary(Function(F) F.Key, Function(F) F.Value)
    End Function

    ' startRow is 1-based; rowCount limits the page.
    Private Function ItemsJson(ByVal Items As List(Of Dictionary(Of String, Object)), ByVal Query As Specialized.NameValueCollection) As String
        Dim StartRow As Integer = If(Query("startRow") Is Nothing, 1, CInt(Query("startRow")))
        Dim RowCount As Integer = If(Query("rowCount") Is Nothing, Items.Count, CInt(Query("rowCount")))
        Dim Page As Object = Items.Skip(StartRow - 1).Take(RowCount).ToList()
        Return New JavaScriptSerializer().Serialize(New Dictionary(Of String, Object) From {{"items", Page}})
    End Function

    Private Function Page(ByVal Title As String, ByVal TableRows As String) As String
        Return "<html><head><title>" & Title & "</title></head><body><h1>" & Title & "</h1>" & vbCrLf &
            "<table>" & vbCrLf & TableRows & "</table></body></html>" & vbCrLf
    End Function

    Private Function Prices() As List(Of String())
        Return ReadRows("prices.csv")
    End Function

    ' The data rows of a CSV file in this folder, after its comment and header lines.
    Private Function ReadRows(ByVal FileName As String) As List(Of String())
        Return ReadLines(FileName).Skip(1).Select(Function(L) L.Split(","c)).ToList()
    End Function

    Private Function ReadLines(ByVal FileName As String) As List(Of String)
        Return File.ReadAllLines(Path.Combine(DataDir, FileName)).Select(Function(L) L.Trim()).
            Where(Function(L) L <> "" And Not L.StartsWith("#")).ToList()
    End Function
End Module
