Imports System.Net
Imports System.Net.Sockets
Imports TwiPonBoxFW

''' <summary>The public calls of TwiPonBoxFW.</summary>
Public Class LibraryTests

    ''' <summary>
    ''' The log files written by WriteLog_FW are read back with this encoding.
    ''' </summary>
    Private Shared ReadOnly Sjis As Text.Encoding = Text.Encoding.GetEncoding("Shift_JIS")

    <Fact>
    Public Sub SettingsAndStatusFilesReadBackWhatIsWritten()
        NewWorkDir()
        ' Only two fields are set here; font_rHeight is left unset.
        XmlUtil.WriteXML_AppConf(AppConst.STR_FNM_Conf, New Type.TwiPonAppClass With {.user_name = "山田", .font_Size = "9.75"})
        Dim c As Type.TwiPonAppClass = XmlUtil.ReadXML_AppConf()
        ' The unset font_rHeight reads back as "90".
        Assert.Equal({"山田", "9.75", "90"}, {c.user_name, c.font_Size, c.font_rHeight})
        XmlUtil.WriteXML_Stat("stat.xml", New TypeStat.clsCM001 With {.stat = "1"})
        Assert.Equal("1", XmlUtil.ReadXML_Stat("stat.xml").stat)
    End Sub

    <Fact>
    Public Sub SettingsAndStatusFileErrorsReachTheCaller()
        NewWorkDir()
        ' ReadXML_AppConf takes no file name and reads AppConst.STR_FNM_Conf in the current
        ' folder. A missing file gives FileNotFoundException, not a default object.
        Assert.Throws(Of FileNotFoundException)(Function() XmlUtil.ReadXML_AppConf())
        Assert.Throws(Of FileNotFoundException)(Function() XmlUtil.ReadXML_Stat("none.xml"))
        ' A status object stored under the settings name cannot be read as settings. The reverse
        ' also fails, in both cases with the InvalidOperationException that XmlSerializer throws.
        XmlUtil.WriteXML_Stat(AppConst.STR_FNM_Conf, New TypeStat.clsCM001)
        Assert.Throws(Of InvalidOperationException)(Function() XmlUtil.ReadXML_AppConf())
        XmlUtil.WriteXML_AppConf("conf.xml", New Type.TwiPonAppClass)
        Assert.Throws(Of InvalidOperationException)(Function() XmlUtil.ReadXML_Stat("conf.xml"))
    End Sub

    ''' <summary>A server on localhost that asks for Basic credentials on /auth/, records each request and answers in Japanese.</summary>
    Private Class Recorder
        ''' <summary>
        ''' Each entry is the method and query, then "name:password " when credentials came, then
        ''' the body, for example "GET?uid=1 taro:1111 ".
        ''' </summary>
        Public ReadOnly Requests As New List(Of String)
        Private ReadOnly listener As New HttpListener
        Public Sub New()
            listener.Prefixes.Add("http://localhost:8098/")
            ' Paths under /auth/ ask for Basic credentials. HttpListener itself answers 401 to a
            ' request that has none, so only the retried, authenticated request reaches GetContext
            ' and each call is recorded once.
            listener.AuthenticationSchemeSelectorDelegate = Function(r) If(r.Url.AbsolutePath.StartsWith("/auth/"), AuthenticationSchemes.Basic, AuthenticationSchemes.Anonymous)
            listener.Start()
            Dim th As New Thread(Sub()
                                     While listener.IsListening
                                         ' Close makes GetContext throw and IsListening false. The
                                         ' exception is dropped and the loop ends.
                                         Try
                                             Dim ctx As HttpListenerContext = listener.GetContext()
                                             Dim user As String = If(ctx.User Is Nothing, "", CType(ctx.User.Identity, HttpListenerBasicIdentity).Name & ":" & CType(ctx.User.Identity, HttpListenerBasicIdentity).Password & " ")
                                             Requests.Add(ctx.Request.HttpMethod & ctx.Request.Url.Query & " " & user & New StreamReader(ctx.Request.InputStream).ReadToEnd())
                                             Dim b As Byte() = Text.Encoding.UTF8.GetBytes("[{""ret"":""0"",""msg"":""受け付けました""}]")
                                             ctx.Response.OutputStream.Write(b, 0, b.Length)
                                             ctx.Response.Close()
                                         Catch ex As Exception
                                         End Try
                                     End While
                                 End Sub)
            ' As a background thread it does not keep the test process alive after Stop.
            th.IsBackground = True
            th.Start()
        End Sub
        Public Sub [Stop]()
            listener.Close()
        End Sub
    End Class

    <Fact>
    Public Sub HttpCallsSendWhatTheySayAndReturnTheReply()
        Dim srv As New Recorder
        Try
            Dim cred As New NetworkCredential("taro", "1111")
            Const reply As String = "[{""ret"":""0"",""msg"":""受け付けました""}]"
            ' With an empty third argument the URL is requested as it is.
            Assert.Equal(reply, HttpUtil.CallTweetAuthenticated("http://localhost:8098/auth/tl", cred, ""))
            ' The third argument is appended to the URL, so the query arrives as ?uid=1.
            Assert.Equal(reply, HttpUtil.CallTweetAuthenticated("http://localhost:8098/auth/tl?uid=", cred, "1"))
            ' The text is posted as a URL-encoded status field, with the credentials.
            Assert.Equal(reply, HttpUtil.CallTweetAuthSend("http://localhost:8098/auth/up", cred, "こんにちは & さようなら"))
            ' Posts uid, pass and the URL-encoded text without credentials. The expected body uses
            ' HttpUtility.UrlEncode, so "%" and the Japanese text must be encoded the same way.
            Assert.Equal(reply, HttpUtil.Http_TweetSend("http://localhost:8098/p", "1", "1111", "日本語 100%"))
            ' The fourth argument is sent as the body unchanged.
            Assert.Equal(reply, HttpUtil.Http_TweetSend_02("http://localhost:8098/p", "1", "1111", "uid=1&text=RT"))
            Assert.Equal(reply, HttpUtil.Http_snd_SB008("http://localhost:8098/p", "2", "2222"))
            ' The recorded order matches the call order, because each call waits for its reply
            ' before the next one starts.
            Assert.Equal({"GET taro:1111 ", "GET?uid=1 taro:1111 ",
                          "POST taro:1111 status=" & Web.HttpUtility.UrlEncode("こんにちは & さようなら"),
                          "POST uid=1&pass=1111&text=" & Web.HttpUtility.UrlEncode("日本語 100%"),
                          "POST uid=1&text=RT",
                          "POST uid=2&pass=2222"}, srv.Requests)
        Finally
            srv.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub ReturnCodesComeInTheirOrder()
        ' Values come out as ret then msg, whatever their order in the JSON; here msg comes first
        ' in the input.
        Assert.Equal({"1", "空です"}, JsonUtil.Get_JsonRetcode("[{""msg"":""空です"",""ret"":""1""}]").ToArray())
        Assert.Equal({"0", "42", "ok"}, JsonUtil.Get_JsonRetcode_02("[{""ret"":""0"",""id"":""42"",""msg"":""ok""}]").ToArray())
        Assert.Equal({"0", "3", "7", "ok"}, JsonUtil.Get_JsonRetcode_03("[{""ret"":""0"",""ct_num"":""3"",""ct_num_24"":""7"",""msg"":""ok""}]").ToArray())
    End Sub

    <Fact>
    Public Sub ReturnCodesOfAReplyThatIsNotAnArrayThrow()
        ' A reply that is a single object instead of an array, or is not JSON at all, throws.
        Assert.ThrowsAny(Of Exception)(Function() JsonUtil.Get_JsonRetcode("{""ret"":""0"",""msg"":""ok""}"))
        Assert.ThrowsAny(Of Exception)(Function() JsonUtil.Get_JsonRetcode_03("<html>"))
    End Sub

    <Fact>
    Public Sub MailIsSentIso2022JpFromAndToTheConfiguredAddresses()
        Dim lines As New List(Of String)
        ' A minimal SMTP server on loopback port 25 receives the message that Send_MailSmtp sends
        ' to its configured server.
        Dim l As New TcpListener(IPAddress.Loopback, 25)
        l.Start()
        Dim th As New Thread(Sub()
                                 Using c As TcpClient = l.AcceptTcpClient(), st As NetworkStream = c.GetStream(),
                                       rd As New StreamReader(st, Text.Encoding.ASCII), w As New StreamWriter(st, Text.Encoding.ASCII)
                                     ' SMTP replies must end in CRLF, and AutoFlush sends each
                                     ' reply at once.
                                     w.NewLine = vbCrLf
                                     w.AutoFlush = True
                                     w.WriteLine("220 localhost")
                                     Dim inData As Boolean = False
                                     Dim line As String = rd.ReadLine()
                                     ' Every line is recorded, commands and message lines alike,
                                     ' until QUIT or the client disconnects.
                                     Do Until line Is Nothing OrElse line = "QUIT"
                                         lines.Add(line)
                                         If line = "DATA" Then
                                             inData = True
                                             w.WriteLine("354 go on")
                                         ElseIf Not inData OrElse line = "." Then
                                             inData = False
                                             w.WriteLine("250 ok")
                                         End If
                                         line = rd.ReadLine()
                                     Loop
                                     w.WriteLine("221 bye")
                                 End Using
                             End Sub)
        th.Start()
        SmtpUtil.Send_MailSmtp("件名テスト", "本文です。")
        ' The 10-second limit stops the test from hanging if the client never quits.
        th.Join(10000)
        l.Stop()
        ' Code page 50220 is ISO-2022-JP.
        Dim jis As Text.Encoding = Text.Encoding.GetEncoding(50220)
        Assert.Contains("MAIL FROM: <bt2box@localhost>", lines)
        Assert.Contains("RCPT TO: <user@localhost>", lines)
        Assert.Contains("Content-Type: text/plain; charset=""iso-2022-jp""", lines)
        ' The subject is a MIME encoded word. Splitting "Subject: =?iso-2022-jp?B?xxx?=" on "?"
        ' gives "Subject: =", "iso-2022-jp", "B", "xxx", "=", so part 3 is the Base64.
        Dim subject As String = lines.First(Function(x) x.StartsWith("Subject: =?iso-2022-jp?B?"))
        Assert.Equal("件名テスト", jis.GetString(Convert.FromBase64String(subject.Split("?"c)(3))))
        ' Body lines are 7-bit JIS escape sequences, so their ASCII bytes decode as ISO-2022-JP.
        Assert.Contains("本文です。", lines.Select(Function(x) jis.GetString(Text.Encoding.ASCII.GetBytes(x))))
    End Sub

    <Fact>
    Public Sub HelpersConvertSortCutAndLog()
        ' The "+0000" offset makes the parsed time UTC. Comparing in UTC keeps the result
        ' independent of the local time zone.
        Assert.Equal(New DateTime(2026, 12, 16, 10, 0, 0, DateTimeKind.Utc), ComUtil.ConvGMT_ToDtaetime("Wed Dec 16 10:00:00 +0000 2026").ToUniversalTime())

        Dim dt As New DataTable
        dt.Columns.Add("id", GetType(Long))
        For Each v As Long In {2, 3, 1}
            dt.Rows.Add(v)
        Next
        ' The sort string uses the DataView form "column DESC".
        Assert.Equal({3L, 2L, 1L}, ComUtil.SortDataTable(dt, "id DESC").Rows.Cast(Of DataRow).Select(Function(r) CLng(r("id"))))

        ' Returns a link's inner text, and returns text that is not a link unchanged.
        Assert.Equal("web", ComUtil.Get_SourceStr("<a href=""http://x/"" rel=""nofollow"">web</a>"))
        Assert.Equal("plain text", ComUtil.Get_SourceStr("plain text"))
        Assert.Equal({"ab", "ef"}, {ConFunc.Left_FW("abcdef", 2), ConFunc.Right_FW("abcdef", 2)})
        ' The value comes from the test host's App.config.
        Assert.Equal("20", ConFunc.GetConfig_FW("NUM_DATA_MAX_REC"))

        NewWorkDir()
        ' The file name is a date pattern, and each call appends a line to the same day's file.
        ConFunc.WriteLog_FW("app_{0:yyyyMMdd}.log", "一行目")
        ConFunc.WriteLog_FW("app_{0:yyyyMMdd}.log", "二行目")
        Dim logLines As String() = File.ReadAllLines(String.Format("app_{0:yyyyMMdd}.log", DateTime.Now), Sjis)
        Assert.Equal(2, logLines.Length)
        ' Each line starts with its time as yyyy/MM/dd HH:mm:ss.
        Assert.Matches("^\d{4}/\d\d/\d\d \d\d:\d\d:\d\d 二行目$", logLines(1))

        WriteWav("ring.wav")
        ComUtil.PlaySound("ring.wav")
        ' The player is kept while the sound plays and cleared by StopSound.
        Assert.NotNull(ComUtil.player)
        ComUtil.StopSound()
        Assert.Null(ComUtil.player)
    End Sub

End Class
