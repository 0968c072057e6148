''' <summary>
''' The program's own helpers for settings, logs and HTTP. Each hands on to TwiPonBoxFW.
''' </summary>
Module com

    '=================================================================
    '  設定情報取得（App.config の appSettings)
    '=================================================================
    Public Function GetConfig(ByVal keyname As String) As String
        Return TwiPonBoxFW.ConFunc.GetConfig_FW(keyname)
    End Function

    '=================================================================
    ' ログ記録（log_opt が on_val の時だけ書く)
    '=================================================================
    Public Sub WriteLog(ByVal fp As String, ByVal str As String, ByVal log_opt As String)
        If log_opt = TwiPonBoxFW.Type.LogOpt.on_val Then
            TwiPonBoxFW.ConFunc.WriteLog_FW(fp, str)
        End If
    End Sub

    '=================================================================
    '  HTTP GET の応答本文を返す（エラーは呼び出し元へ)
    '=================================================================
    Public Function GetHttpStr(ByVal url As String) As String
        Return TwiPonBoxFW.HttpUtil.CallTweetAuthenticated(url, Nothing, "")
    End Function

End Module
