' Stand-in for the VelriRen PSA web API: answers on http://127.0.0.1:PORT the REST 3.0 calls and the GL 2.5 calls that WebRequestEngine sends.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Security
Imports System.Web
Imports Newtonsoft.Json.Linq

Public Module Program

    Private _Store As PsaStore

    ''' <summary>PsaServer PORT [DATA-FOLDER]</summary>
    Public Sub Main(args As String())
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 8085)
        Dim dataFolder As String = If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data"))
        _Store = New PsaStore(dataFolder)
        Dim listener As New HttpListener()
        listener.Prefixes.Add($"http://127.0.0.1:{port}/")
        listener.Start()
        Console.WriteLine($"VelriRen PSA stand-in listening on http://127.0.0.1:{port}/")
        Do
            Dim context = listener.GetContext()
            Try
                Handle(context)
            Catch ex As Exception
                Console.Error.WriteLine(ex.ToString())
            End Try
        Loop
    End Sub

    Private Sub Handle(context As HttpListenerContext)
        Dim request = context.Request
        Dim body As String
        Using reader As New StreamReader(request.InputStream, Encoding.ASCII)
            body = reader.ReadToEnd()
        End Using
        Dim path As String = request.Url.AbsolutePath
        Dim query = ParseQuery(request.Url.Query)
        Console.WriteLine($"{request.HttpMethod} {request.RawUrl}")
        Dim isRest = path.Contains("/apis/3.0/")
        Try
            If path.Contains("/GLEntry/v2_0/") AndAlso query("method") = "GetClientToken" Then
                Reply(context, 200, "text/xml", $"<PsaToken>{Guid.NewGuid()}</PsaToken>")
                Return
            End If
            CheckAuthorization(request.Headers("Authorization"))
            If isRest Then
                Dim resource = path.Substring(path.IndexOf("/apis/3.0/") + "/apis/3.0/".Length).Trim("/"c)
                Dim result As JToken = RestApi.Answer(_Store, request.HttpMethod, resource, query, body)
                Reply(context, 200, "application/json", result.ToString(Newtonsoft.Json.Formatting.None))
            ElseIf path.Contains("/GLEntry/v2_5/") Then
                Reply(context, 200, "text/xml", GlApi.Answer(_Store, query("method"), ParseParamList(body)))
            Else
                Throw New PsaException(404, "NotFound", $"No such resource {path}.")
            End If
        Catch ex As PsaException
            If isRest OrElse ex.Status = 401 Then
                Reply(context, ex.Status, "application/json", New JObject From {{"code", ex.Code}, {"message", ex.Message}}.ToString())
            Else
                Reply(context, 200, "text/xml", $"<PsaError>{SecurityElement.Escape(ex.Message)}</PsaError>")
            End If
        End Try
    End Sub

    ''' <summary>The engine signs every call with Basic "Company+PublicKey:PrivateKey".</summary>
    Private Sub CheckAuthorization(header As String)
        Dim expected = $"{_Store.Settings("company")}+{_Store.Settings("publicKey")}:{_Store.Settings("privateKey")}"
        If header Is Nothing OrElse Not header.StartsWith("Basic ") Then Throw New PsaException(401, "Unauthorized", "No authorization was sent.")
        Dim given As String
        Try
            given = Encoding.GetEncoding("ISO-8859-1").GetString(Convert.FromBase64String(header.Substring(6)))
        Catch ex As FormatException
            Throw New PsaException(401, "Unauthorized", "The authorization is not valid Base64.")
        End Try
        If Not String.Equals(given, expected, StringComparison.Ordinal) Then
            Throw New PsaException(401, "Unauthorized", "The company or the API keys are not valid.")
        End If
    End Sub

    Private Function ParseQuery(query As String) As Dictionary(Of String, String)
        Dim values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each part In query.TrimStart("?"c).Split("&"c)
            If part = "" Then Continue For
            Dim eq = part.IndexOf("="c)
            If eq < 0 Then Continue For
            values(part.Substring(0, eq)) = HttpUtility.UrlDecode(part.Substring(eq + 1))
        Next
        Return values
    End Function

    ''' <summary>The GL calls post "&amp;paramlist=name_value|name_value", form-encoded.</summary>
    Private Function ParseParamList(body As String) As Dictionary(Of String, String)
        Dim values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Dim list = If(HttpUtility.ParseQueryString(body)("paramlist"), "")
        For Each pair In list.Split("|"c)
            Dim cut = pair.IndexOf("_"c)
            If cut > 0 Then values(pair.Substring(0, cut)) = pair.Substring(cut + 1)
        Next
        Return values
    End Function

    Private Sub Reply(context As HttpListenerContext, status As Integer, contentType As String, text As String)
        Dim bytes = Encoding.UTF8.GetBytes(text)
        context.Response.StatusCode = status
        context.Response.ContentType = contentType & "; charset=utf-8"
        context.Response.ContentLength64 = bytes.Length
        context.Response.OutputStream.Write(bytes, 0, bytes.Length)
        context.Response.OutputStream.Close()
    End Sub

End Module
