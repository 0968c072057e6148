''' <summary>
''' Stand-in for the bt2 server (AppConst.URL_bt2), which cannot be had here. It listens on
''' localhost and serves what bt2Box calls: the timeline as a JSON array (GET with uid), posts
''' (POST of uid, pass and text) and a blank placeholder avatar for each user (GET img/uid).
''' Its users and first posts come from a data file; posts are kept in memory.
''' </summary>
Public Class Bt2Server

    Private ReadOnly listener As New HttpListener
    Private ReadOnly baseUrl As String
    Private ReadOnly users As New Dictionary(Of String, Dictionary(Of String, Object))
    Private ReadOnly posts As New List(Of Dictionary(Of String, Object))
    Private nextId As Long = 1
    Private avatarPng As Byte()

    ''' <param name="dataFile">JSON: {"users":[{ID, USER_NAME, SCREEN_NAME, PASS}],
    ''' "posts":[{ID, USER_ID, TEXT, CREATEAT}]}</param>
    Public Sub New(ByVal port As Integer, ByVal dataFile As String)
        Dim data As Object = New JavaScriptSerializer().DeserializeObject(File.ReadAllText(dataFile, Encoding.UTF8))
        For Each u As Dictionary(Of String, Object) In data("users")
            users(CStr(u("ID"))) = u
        Next
        For Each p As Dictionary(Of String, Object) In data("posts")
            AddPost(CLng(p("ID")), CStr(p("USER_ID")), CStr(p("TEXT")), CStr(p("CREATEAT")))
        Next
        baseUrl = "http://localhost:" & port & "/"
        listener.Prefixes.Add(baseUrl)
    End Sub

    Public Sub Start()
        listener.Start()
        Dim th As New Threading.Thread(AddressOf Serve)
        th.IsBackground = True
        th.Start()
    End Sub

    Public Sub [Stop]()
        listener.Close()
    End Sub

    Private Sub AddPost(ByVal id As Long, ByVal uid As String, ByVal text As String, ByVal createAt As String)
        SyncLock posts
            posts.Add(New Dictionary(Of String, Object) From {{"ID", id}, {"USER_ID", uid}, {"TEXT", text}, {"CREATEAT", createAt}})
            nextId = Math.Max(nextId, id + 1)
        End SyncLock
    End Sub

    Private Sub Serve()
        While listener.IsListening
            Dim ctx As HttpListenerContext
            Try
                ctx = listener.GetContext()
            Catch ex As Exception
                Exit While
            End Try
            Try
                Handle(ctx)
            Catch ex As Exception
                Console.Error.WriteLine(ex.ToString)
                ctx.Response.StatusCode = 500
                ctx.Response.Close()
            End Try
        End While
    End Sub

    Private Sub Handle(ByVal ctx As HttpListenerContext)
        Dim req As HttpListenerRequest = ctx.Request
        If req.HttpMethod = "POST" Then
            Dim body As String = New StreamReader(req.InputStream, Encoding.UTF8).ReadToEnd()
            Dim form As Specialized.NameValueCollection = Web.HttpUtility.ParseQueryString(body)
            Reply(ctx, "application/json; charset=utf-8", Encoding.UTF8.GetBytes(Post(form("uid"), form("pass"), form("text"))))
        ElseIf req.Url.AbsolutePath.StartsWith("/img/") Then
            Reply(ctx, "image/png", Avatar())
        Else
            Reply(ctx, "application/json; charset=utf-8", Encoding.UTF8.GetBytes(Timeline()))
        End If
    End Sub

    Private Shared Sub Reply(ByVal ctx As HttpListenerContext, ByVal contentType As String, ByVal bytes As Byte())
        ctx.Response.ContentType = contentType
        ctx.Response.ContentLength64 = bytes.Length
        ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
        ctx.Response.Close()
    End Sub

    ''' <summary>Every post, newest first, each with its user.</summary>
    Private Function Timeline() As String
        Dim list As New List(Of Object)
        SyncLock posts
            For Each p In posts.OrderByDescending(Function(x) CLng(x("ID")))
                Dim u As Dictionary(Of String, Object) = users(CStr(p("USER_ID")))
                list.Add(New Dictionary(Of String, Object) From {
                    {"ID", p("ID")}, {"TEXT", p("TEXT")}, {"CREATEAT", p("CREATEAT")},
                    {"user", New Dictionary(Of String, Object) From {
                        {"ID", u("ID")}, {"USER_NAME", u("USER_NAME")}, {"SCREEN_NAME", u("SCREEN_NAME")},
                        {"IMAGE_FNM", baseUrl & "img/" & CStr(u("ID"))}}}})
            Next
        End SyncLock
        Return New JavaScriptSerializer().Serialize(list)
    End Function

    ''' <summary>Stores the post when uid and pass match a user and the text is not empty.</summary>
    Private Function Post(ByVal uid As String, ByVal pass As String, ByVal text As String) As String
        Dim ret As String = "0"
        Dim msg As String = "投稿しました。"
        If uid Is Nothing OrElse Not users.ContainsKey(uid) OrElse CStr(users(uid)("PASS")) <> pass Then
            ret = "1"
            msg = "ユーザーIDまたはパスワードが違います。"
        ElseIf String.IsNullOrWhiteSpace(text) Then
            ret = "1"
            msg = "つぶやきが入力されていません。"
        Else
            SyncLock posts
                AddPost(nextId, uid, text, DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss"))
            End SyncLock
        End If
        Dim r As New Dictionary(Of String, Object) From {{"ret", ret}, {"msg", msg}}
        Return New JavaScriptSerializer().Serialize(New Object() {r})
    End Function

    ''' <summary>A blank 48x48 PNG, the same for every user.</summary>
    Private Function Avatar() As Byte()
        If avatarPng Is Nothing Then
            Using bmp As New Drawing.Bitmap(48, 48), g As Drawing.Graphics = Drawing.Graphics.FromImage(bmp), ms As New MemoryStream
                g.Clear(Drawing.Color.LightGray)
                bmp.Save(ms, Drawing.Imaging.ImageFormat.Png)
                avatarPng = ms.ToArray()
            End Using
        End If
        Return avatarPng
    End Function

End Class
