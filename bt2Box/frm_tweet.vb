''' <summary>
''' Post window for a new post, a reply or a repost. Form3 turns itself and its timer off before
''' it opens this window, and they are turned on again however the window closes.
''' </summary>
Public Class frm_tweet

    Private Sub btn_send_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_send.Click
        Try
            Dim tpAC As TwiPonBoxFW.Type.TwiPonAppClass = TwiPonBoxFW.XmlUtil.ReadXML_AppConf()
            Dim str_res As String = TwiPonBoxFW.HttpUtil.Http_TweetSend( _
                com.GetConfig("url_Tweet"), tpAC.user_id, tpAC.user_pass, txt_tweet.Text)

            ' ret "0" is success; otherwise msg tells why, and the text stays for another try.
            Dim ret As ArrayList = TwiPonBoxFW.JsonUtil.Get_JsonRetcode(str_res)
            If ret(0) = "0" Then
                Me.Close()
            Else
                MsgBox(ret(1), MsgBoxStyle.Exclamation, TwiPonBoxFW.AppConst.PAGE_TITLE_bt)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub frm_tweet_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Form3.Enabled = True
        Form3.Timer1.Enabled = True
    End Sub

End Class
