' Stand-in for the share service that Form14_ShareForm uploads to, which can't be reached here.
' Usage: ShareService.exe PORT DATA_FOLDER. It listens on 127.0.0.1:PORT. POST
' /saveCharacterDataHttp with a JSON array stores it under a new id; with {"id": ..., "data": [...]}
' it replaces what is stored under that id (an unknown id gets a new one). It answers {"id": "..."};
' anything else gets 400. Each stored roster is DATA_FOLDER/<id>.json.
Imports System.IO
Imports System.Net
Imports System.Text
Imports Newtonsoft.Json.Linq

Module Program

    Function Main(args As String()) As Integer
        If args.Length < 2 Then
            Console.Error.WriteLine("usage: ShareService.exe PORT DATA_FOLDER")
            Return 2
        End If
        Dim dataDir As String = Path.GetFullPath(args(1))
        Directory.CreateDirectory(dataDir)
        Dim listener As New HttpListener()
        listener.Prefixes.Add($"http://127.0.0.1:{args(0)}/")
        listener.Start()
        Console.WriteLine($"listening on http://127.0.0.1:{args(0)}/")
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Dim status As Integer = 400
            Dim answer As String = "{""error"":""bad request""}"
            Try
                Dim id As String = Nothing
                If context.Request.HttpMethod = "POST" AndAlso context.Request.Url.AbsolutePath = "/saveCharacterDataHttp" Then
                    Dim body As String
                    Using reader As New StreamReader(context.Request.InputStream, Encoding.UTF8)
                        body = reader.ReadToEnd()
                    End Using
                    id = Save(JToken.Parse(body), dataDir)
                End If
                If id IsNot Nothing Then
                    status = 200
                    answer = New JObject(New JProperty("id", id)).ToString()
                End If
            Catch ex As Newtonsoft.Json.JsonException
            End Try
            Dim bytes As Byte() = Encoding.UTF8.GetBytes(answer)
            context.Response.StatusCode = status
            context.Response.ContentType = "application/json"
            context.Response.OutputStream.Write(bytes, 0, bytes.Length)
            context.Response.Close()
        Loop
    End Function

    ''' <summary>Stores the roster and returns its id, or Nothing when the body has no roster.</summary>
    Private Function Save(body As JToken, dataDir As String) As String
        Dim roster As JArray
        Dim id As String = Nothing
        If body.Type = JTokenType.Array Then
            roster = DirectCast(body, JArray)
        ElseIf body.Type = JTokenType.Object AndAlso body("data") IsNot Nothing AndAlso body("data").Type = JTokenType.Array Then
            roster = DirectCast(body("data"), JArray)
            Dim given As JToken = body("id")
            If given IsNot Nothing AndAlso given.Type = JTokenType.String AndAlso IsKnownId(given.ToString(), dataDir) Then
                id = given.ToString()
            End If
        Else
            Return Nothing
        End If
        If id Is Nothing Then id = Guid.NewGuid().ToString("N").Substring(0, 12)
        File.WriteAllText(Path.Combine(dataDir, id & ".json"), roster.ToString())
        Return id
    End Function

    Private Function IsKnownId(id As String, dataDir As String) As Boolean
        ' Ids are the service's own hex strings, so nothing else names a file.
        Return id.All(Function(c) Uri.IsHexDigit(c)) AndAlso File.Exists(Path.Combine(dataDir, id & ".json"))
    End Function

End Module
