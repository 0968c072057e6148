''' <summary>
''' Module-level copies of ConFunc's configuration and log helpers, plus IsBlank, visible only
''' within this assembly. Its WriteLog_FW writes the line with no timestamp prefix and locks on this
''' module's dummy field.
''' </summary>
Friend Module com
    '=================================================================
    ' shared value
    Private dummy As String = ""

    '=================================================================
    '  空白判定
    '=================================================================
    Public Function IsBlank(ByVal str As String) As Boolean
        ' VB Trim returns "" for Nothing, so Nothing, "" and "   " all count as blank.
        Return Trim(str) = ""
    End Function

    '=================================================================
    '  設定情報取得
    '=================================================================
    Public Function GetConfig_FW(ByVal keyname As String) As String
        'キー名称から値を取得する
        GetConfig_FW = System.Configuration.ConfigurationSettings.AppSettings(keyname)
    End Function

    '=================================================================
    ' ログ記録（log)
    '=================================================================
    Public Sub WriteLog_FW(ByVal fp As String, ByVal str As String)

        Dim stw As IO.StreamWriter
        SyncLock dummy
            Try
                ' As in ConFunc, {0} in fp gets the current time; str is appended exactly as
                ' given.
                fp = String.Format(fp, DateTime.Now)

                stw = New IO.StreamWriter(fp, True, System.Text.Encoding.GetEncoding("Shift_JIS"))
                stw.WriteLine(str)
            Finally
                'ファイルクローズ
                If Not IsNothing(stw) Then
                    stw.Close()
                End If
            End Try
        End SyncLock
    End Sub

End Module
