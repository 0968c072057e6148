''' <summary>
''' Version window: the program's name and version.
''' </summary>
Public Class frm_version

    ''' <summary>
    ''' Runs on load, so the labels are filled before the window first shows.
    ''' </summary>
    Private Sub frm_version_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = TwiPonBoxFW.AppConst.PAGE_TITLE_bt
        lbl_name.Text = TwiPonBoxFW.AppConst.PAGE_TITLE_bt
        lbl_version.Text = "Version " & My.Application.Info.Version.ToString
    End Sub

    Private Sub btn_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ok.Click
        Me.Close()
    End Sub

End Class
