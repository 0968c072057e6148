''' <summary>
''' Acts as a hidden launcher: on load it makes sure the application config file exists, then opens
''' either the settings form or the start form. ReadTweet reloads that config and stores the HTTP
''' response in the shared STR_HTTP_Res, so every frm_Main instance sees the latest fetch.
''' </summary>
Public Class frm_Main
    Public DT_Config As TwiPonBoxFW.Type.TwiPonAppClass
    Public Shared STR_HTTP_Res As String

    Public NUM_Stat As Integer = TwiPonBoxFW.AppConst.AppStatus.start

    Private Sub frm_Main_Load( _
            ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles MyBase.Load
        Try

            Me.Hide()
            NUM_Stat = TwiPonBoxFW.AppConst.AppStatus.start

            If System.IO.File.Exists(TwiPonBoxFW.AppConst.STR_FNM_Conf) _
                = False Then

                ' On first run a default config is written, so ReadXML_AppConf has a file to read
                ' later.
                Dim DT_Config_L = New TwiPonBoxFW.Type.TwiPonAppClass
                TwiPonBoxFW.XmlUtil.WriteXML_AppConf( _
                    TwiPonBoxFW.AppConst.STR_FNM_Conf, DT_Config_L)

                bt2Box.frm_Set2.Show()

            Else
                bt2Box.frm_Start.Show()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub ReadTweet()
        Try
            '設定の読み込み

            DT_Config = TwiPonBoxFW.XmlUtil.ReadXML_AppConf()

            '''''''''''''''''''''''''''''''''''''''' Tweet ''''
            STR_HTTP_Res = GetHttpStr( _
                com.GetConfig("url_Friend_TL") & DT_Config.user_id)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
End Class
