''' <summary>
''' Shared string and configuration helpers plus a log writer; WriteLog_FW locks on the shared dummy
''' field so concurrent callers in the process append whole lines one at a time.
''' </summary>
Public Class ConFunc
    '=================================================================
    ' shared value
    Private Shared dummy As String = ""

    '=================================================================
    '  Left
    '=================================================================
    Public Shared Function Left_FW(ByVal s As String, ByVal i As Integer) As String
        ' VB Left and Right return the whole string when i exceeds its length.
        Left_FW = Left(s, i)
    End Function
    '=================================================================
    '  Right
    '=================================================================
    Public Shared Function Right_FW(ByVal s As String, ByVal i As Integer) As String
        Right_FW = Right(s, i)
    End Function
    '=================================================================
    '  設定情報取得
    '=================================================================
    Public Shared Function GetConfig_FW(ByVal keyname As String) As String
        'キー名称から値を取得する
        GetConfig_FW = System.Configuration.ConfigurationSettings.AppSettings(keyname)
    End Function

    '=================================================================
    ' ログ記録（log)
    '=================================================================
    Public Shared Sub WriteLog_FW(ByVal fp As String, ByVal str As String)

        Dim stw As IO.StreamWriter
        SyncLock dummy
            Try
                ' fp is a format pattern whose {0} receives the current time, so
                ' "log_{0:yyyyMMdd}.txt" gives one file per day; each line is prefixed with the
                ' timestamp and appended in Shift_JIS.
                fp = String.Format(fp, DateTime.Now)

                stw = New IO.StreamWriter(fp, True, System.Text.Encoding.GetEncoding("Shift_JIS"))
                stw.WriteLine(DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss ") & str)
            Finally
                'ファイルクローズ
                If Not (stw Is Nothing) Then
                    ' Close runs in Finally so the file is released even when the write throws;
                    ' stw stays Nothing if opening the file fails.
                    stw.Close()
                End If
            End Try
        End SyncLock
    End Sub

End Class
