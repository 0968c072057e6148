''' <summary>
''' Account window: the user name, password and user id of the settings file. OK writes them
''' back with every other setting kept, then returns to Form3, or on the first run goes on to
''' the start window.
''' </summary>
Public Class frm_Set2

    Private Sub frm_Set2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = TwiPonBoxFW.AppConst.PAGE_TITLE_bt
            Dim tpAC As TwiPonBoxFW.Type.TwiPonAppClass = TwiPonBoxFW.XmlUtil.ReadXML_AppConf()
            txt_user_name.Text = tpAC.user_name
            txt_user_pass.Text = tpAC.user_pass
            txt_user_id.Text = tpAC.user_id
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub btn_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ok.Click
        Try
            Dim tpAC As TwiPonBoxFW.Type.TwiPonAppClass = TwiPonBoxFW.XmlUtil.ReadXML_AppConf()
            tpAC.user_name = txt_user_name.Text
            tpAC.user_pass = txt_user_pass.Text
            tpAC.user_id = txt_user_id.Text
            TwiPonBoxFW.XmlUtil.WriteXML_AppConf(TwiPonBoxFW.AppConst.STR_FNM_Conf, tpAC)

            Me.Close()
            If frm_Main.NUM_Stat = TwiPonBoxFW.AppConst.AppStatus.run Then
                Form3.Show()
            Else
                frm_Start.Show()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        If frm_Main.NUM_Stat = TwiPonBoxFW.AppConst.AppStatus.run Then
            Form3.Timer1.Enabled = True
            Form3.Show()
            Me.Close()
        Else
            Application.Exit()
        End If
    End Sub

End Class
