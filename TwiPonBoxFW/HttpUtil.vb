Imports System.Net
Imports System.Web

Public Class HttpUtil
    '==============================================================================================
    ' Twitter Timeline取得(JSON形式で取得)
    '==============================================================================================
    Public Shared Function CallTweetAuthenticated(ByVal URL As String, ByVal Credentials As NetworkCredential, ByVal Data As String) As String

        ' Encoding turns spaces into "+" and reserved characters into %XX escapes, so the value
        ' can follow the URL's trailing key without breaking the query string.
        Dim strEncodedTweet As String = HttpUtility.UrlEncode(Data)
        ' A GET sends no body: the encoded data is appended to the URL, which ends in its key (for example "...?uid=").
        Dim wr As System.Net.HttpWebRequest = System.Net.WebRequest.Create(URL & strEncodedTweet)
        wr.Method = "GET"
        wr.Credentials = Credentials
        wr.ContentType = "application/x-www-form-urlencoded"
        ' No body is written for this GET, so the length is zero and GetRequestStream is never
        ' called.
        wr.ContentLength = 0
        wr.UserAgent = "CoDe Test"
        ' GetResponse throws a WebException once this elapses and also for error status codes;
        ' nothing here catches it, so it reaches the caller.
        wr.Timeout = 30000                                                                  ' 0.5 Min
        ' This is a process-wide ServicePointManager setting, so it affects every later request in
        ' the application; each method sets it again before sending.
        System.Net.ServicePointManager.Expect100Continue = False

        '応答を取得する
        Dim res As System.Net.WebResponse = wr.GetResponse()
        ' The body is read to the end and returned as unparsed text.
        Dim sr As New System.IO.StreamReader(res.GetResponseStream())
        Dim rtnStr As String = sr.ReadToEnd()
        sr.Close()
        res.Close()

        Return rtnStr

    End Function

    '==============================================================================================
    ' Twitter 更新
    '==============================================================================================
    Public Shared Function CallTweetAuthSend(ByVal URL As String, ByVal Credentials As NetworkCredential, ByVal Data As String) As String

        Dim strEncodedTweet As String = HttpUtility.UrlEncode(Data)
        ' Builds the form body, e.g. Data "hi there" becomes "status=hi+there".
        strEncodedTweet = String.Format("status={0}", strEncodedTweet)

        '要求の作成
        Dim wr As System.Net.HttpWebRequest = System.Net.WebRequest.Create(URL)
        wr.Method = "POST"                                                                      '送信方法に POST を指定
        ' Authentication travels in the request credentials here, not as form fields in the body.
        wr.Credentials = Credentials                                                            ' 認証情報
        wr.ContentType = "application/x-www-form-urlencoded"
        ' UrlEncode leaves only ASCII characters, so the character count equals the byte count
        ' sent.
        wr.ContentLength = strEncodedTweet.Length
        wr.Timeout = 10000                                                                      ' 10秒
        System.Net.ServicePointManager.Expect100Continue = False

        'POST送信するデータを書き込む
        Dim strm As System.IO.Stream = wr.GetRequestStream()
        Dim sw As New System.IO.StreamWriter(strm)
        sw.Write(strEncodedTweet)
        ' The body must be written and the writer closed before GetResponse, which completes the
        ' request and waits for the reply.
        sw.Close()

        'サーバーからの応答を受信するためのWebResponseを取得
        Dim res As System.Net.WebResponse = wr.GetResponse()

        Dim sr As New System.IO.StreamReader(res.GetResponseStream())
        Dim rtnStr As String = sr.ReadToEnd()

        sr.Close()
        res.Close()
        strm.Close()

        Return rtnStr

    End Function

    '==============================================================================================
    '   Post ( Retweet )
    '==============================================================================================
    Public Shared Function Http_TweetSend(ByVal URL As String, ByVal s_uid As String, ByVal s_pass As String, ByVal Data As String) As String

        Dim strEncodedTweet As String = HttpUtility.UrlEncode(Data)
        ' uid, pass and text are each encoded separately so an "&" or "=" inside them cannot split
        ' the form fields, e.g. text "a&b" is sent as "text=a%26b".
        strEncodedTweet = String.Format("uid={0}&pass={1}&text={2}", HttpUtility.UrlEncode(s_uid), HttpUtility.UrlEncode(s_pass), strEncodedTweet)

        '要求の作成
        Dim wr As System.Net.HttpWebRequest = System.Net.WebRequest.Create(URL)
        ' No Credentials are set; the server receives the user and password only as form fields in
        ' the body.
        wr.Method = "POST"                                                                      '送信方法に POST を指定
        wr.ContentType = "application/x-www-form-urlencoded"
        wr.ContentLength = strEncodedTweet.Length
        ' A slow server makes GetRequestStream or GetResponse raise a WebException after ten
        ' seconds.
        wr.Timeout = 10000                                                                      ' 10秒
        System.Net.ServicePointManager.Expect100Continue = False

        'POST送信するデータを書き込む
        Dim strm As System.IO.Stream = wr.GetRequestStream()
        Dim sw As New System.IO.StreamWriter(strm)
        sw.Write(strEncodedTweet)
        sw.Close()

        'サーバーからの応答を受信するためのWebResponseを取得
        Dim res As System.Net.WebResponse = wr.GetResponse()

        Dim sr As New System.IO.StreamReader(res.GetResponseStream())
        Dim rtnStr As String = sr.ReadToEnd()

        sr.Close()
        res.Close()
        strm.Close()

        Return rtnStr

    End Function

    ' (Retweet)
    Public Shared Function Http_TweetSend_02(ByVal URL As String, ByVal s_uid As String, ByVal s_pass As String, ByVal s_msg As String) As String

        ' s_msg is sent exactly as given, so the caller must pass a complete, already encoded form
        ' body such as "uid=x&pass=y&text=z".
        Dim strEncodedTweet As String = s_msg

        '要求の作成
        Dim wr As System.Net.HttpWebRequest = System.Net.WebRequest.Create(URL)
        wr.Method = "POST"                                                                      '送信方法に POST を指定
        wr.ContentType = "application/x-www-form-urlencoded"
        wr.ContentLength = strEncodedTweet.Length
        wr.Timeout = 10000                                                                      ' 10秒
        System.Net.ServicePointManager.Expect100Continue = False

        'POST送信するデータを書き込む
        Dim strm As System.IO.Stream = wr.GetRequestStream()
        Dim sw As New System.IO.StreamWriter(strm)
        sw.Write(strEncodedTweet)
        sw.Close()

        'サーバーからの応答を受信するためのWebResponseを取得
        Dim res As System.Net.WebResponse = wr.GetResponse()

        Dim sr As New System.IO.StreamReader(res.GetResponseStream())
        Dim rtnStr As String = sr.ReadToEnd()

        sr.Close()
        res.Close()
        strm.Close()

        Return rtnStr

    End Function


    '==============================================================================================
    '   Post ( sb008 news count )
    '==============================================================================================
    Public Shared Function Http_snd_SB008(ByVal URL As String, ByVal s_uid As String, ByVal s_pass As String) As String

        Dim strEncodedTweet As String
        ' Only the two credential fields are sent, each encoded as in Http_TweetSend.
        strEncodedTweet = String.Format("uid={0}&pass={1}", HttpUtility.UrlEncode(s_uid), HttpUtility.UrlEncode(s_pass))

        '要求の作成
        Dim wr As System.Net.HttpWebRequest = System.Net.WebRequest.Create(URL)
        wr.Method = "POST"                                                                      '送信方法に POST を指定
        wr.ContentType = "application/x-www-form-urlencoded"
        wr.ContentLength = strEncodedTweet.Length
        wr.Timeout = 10000                                                                      ' 10秒
        System.Net.ServicePointManager.Expect100Continue = False

        'POST送信するデータを書き込む
        Dim strm As System.IO.Stream = wr.GetRequestStream()
        Dim sw As New System.IO.StreamWriter(strm)
        sw.Write(strEncodedTweet)
        sw.Close()

        'サーバーからの応答を受信するためのWebResponseを取得
        Dim res As System.Net.WebResponse = wr.GetResponse()

        Dim sr As New System.IO.StreamReader(res.GetResponseStream())
        Dim rtnStr As String = sr.ReadToEnd()

        sr.Close()
        res.Close()
        strm.Close()

        Return rtnStr

    End Function

End Class
