''' <summary>
''' Start window. Once shown it fetches the first timeline, which Form3's first DispProc parses
''' while frm_Main.NUM_Stat is still start, then opens Form3 and closes itself.
''' </summary>
Public Class frm_Start

    Private Sub frm_Start_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            Me.Refresh()
            frm_Main.ReadTweet()
        Catch ex As Exception
            ' Without the first timeline the program cannot go on.
            MsgBox(ex.Message, MsgBoxStyle.Critical, TwiPonBoxFW.AppConst.PAGE_TITLE_bt)
            Application.Exit()
            Exit Sub
        End Try

        Form3.Show()
        Me.Close()
    End Sub

End Class
