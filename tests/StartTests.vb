Imports TwiPonBoxFW

''' <summary>The start, the account window and the timeline.</summary>
Public Class StartTests

    ''' <summary>
    ''' On a first run, showing the main form must create the settings file with user_id "0" and
    ''' open the account window with that same value before any timeline appears.
    ''' </summary>
    <Fact>
    Public Sub FirstStartWritesDefaultSettingsAndOpensAccountWindow()
        RunUi(3, Sub(server)
                     Forms.frm_Main.Show()
                     Assert.True(File.Exists(AppConst.STR_FNM_Conf))
                     Assert.Equal("0", Settings().user_id)
                     Assert.True(Forms.frm_Set2.Visible)
                     Assert.Equal("0", Forms.frm_Set2.txt_user_id.Text)
                 End Sub)
    End Sub

    <Fact>
    Public Sub AccountWindowSavesWhatIsTypedAndGoesOnToTheTimeline()
        ' The first argument of RunUi lines up with the row counts asserted later: 3 here yields
        ' three timeline rows, while 25 in the next test yields a capped 20.
        RunUi(3, Sub(server)
                     Forms.frm_Main.Show()
                     Dim f As bt2Box.frm_Set2 = Forms.frm_Set2
                     f.txt_user_name.Text = "hanako"
                     f.txt_user_pass.Text = "2222"
                     f.txt_user_id.Text = "2"
                     f.btn_ok.PerformClick()
                     ' Clicking OK only starts the move to the timeline, so the test waits until
                     ' NUM_Stat reaches run before it reads the settings or Form3.
                     WaitFor(Function() Forms.frm_Main.NUM_Stat = AppConst.AppStatus.run)
                     Dim s As Type.TwiPonAppClass = Settings()
                     ' font_rHeight is never typed here yet is expected as "90", so saving the
                     ' account window keeps that value for fields it does not show; row heights
                     ' later use the same 90.
                     Assert.Equal({"hanako", "2222", "2", "90"}, {s.user_name, s.user_pass, s.user_id, s.font_rHeight})
                     Assert.Equal("bt2Box: hanako", Forms.Form3.Text)
                     Assert.Equal(3, Forms.Form3.DataGridView1.Rows.Count)

                     ' From Form3's menu the account window returns to Form3.
                     Forms.Form3.アカウントToolStripMenuItem.PerformClick()
                     Assert.Equal("hanako", Forms.frm_Set2.txt_user_name.Text)
                     ' Changing only the id and confirming must write straight through to
                     ' Settings, with Form3 still visible and NUM_Stat still at run afterwards.
                     Forms.frm_Set2.txt_user_id.Text = "1"
                     Forms.frm_Set2.btn_ok.PerformClick()
                     Assert.Equal("1", Settings().user_id)
                     Assert.True(Forms.Form3.Visible And Forms.frm_Main.NUM_Stat = AppConst.AppStatus.run)
                 End Sub)
    End Sub

    ''' <summary>
    ''' With more posts than the limit, only the newest 20 are listed, newest first: ids run from 25
    ''' at row 0 down to 6 at row 19, since 25 − 20 + 1 = 6.
    ''' </summary>
    <Fact>
    Public Sub StartShowsNewestPostsWithAvatarsUpToTheLimit()
        RunUi(25, Sub(server)
                      WriteSettings()
                      Dim f As bt2Box.Form3 = StartProgram()
                      Dim g As DataGridView = f.DataGridView1
                      Assert.Equal(20, g.Rows.Count)
                      Assert.Equal(25L, g("id", 0).Value)
                      Assert.Equal(6L, g("id", 19).Value)
                      ' The text cell holds the user name and post body, then a line break, then a
                      ' line starting with a marker, the display name and a timestamp.
                      Assert.StartsWith("hanako: 投稿25" & vbCrLf & "●鈴木 花子, 2026/12/16 10:25:00", CStr(g("text", 0).Value))
                      Assert.IsType(Of Bitmap)(g("image", 0).Value)
                      Assert.Equal(90, g.Rows(0).Height)
                      ' The avatar is cached on disk as the file 1 under img\, and a normal start
                      ' must leave no *.log file behind.
                      Assert.True(File.Exists(Path.GetFullPath("img\") & "1"))
                      Assert.Empty(Directory.GetFiles(".", "*.log"))
                  End Sub)
    End Sub

    ''' <summary>
    ''' Opening the post window disables Form3; sending must dispose that window and re-enable both
    ''' Form3 and its Timer1.
    ''' </summary>
    <Fact>
    Public Sub PostReachesTheServerAndGivesForm3Back()
        RunUi(3, Sub(server)
                     WriteSettings()
                     Dim f As bt2Box.Form3 = StartProgram()
                     f.btn_tweet.PerformClick()
                     Assert.False(f.Enabled)
                     Dim t As bt2Box.frm_tweet = Forms.frm_tweet
                     t.txt_tweet.Text = "こんにちは & 100%"
                     t.btn_send.PerformClick()
                     Assert.True(t.IsDisposed)
                     Assert.True(f.Enabled And f.Timer1.Enabled)
                     ' Timeline() returns the server's stored data as text, and the post must
                     ' appear there with & and % unchanged.
                     Assert.Contains("""TEXT"":""こんにちは & 100%""", Timeline())
                 End Sub)
    End Sub

    <Fact>
    Public Sub ReplyAndRepostFillThePostWindowFromTheChosenRow()
        RunUi(3, Sub(server)
                     WriteSettings()
                     Dim f As bt2Box.Form3 = StartProgram()
                     f.DataGridView1.CurrentCell = f.DataGridView1("text", 1)
                     f.btn_reply.PerformClick()
                     Assert.Equal("taro さんに返信します。", Forms.frm_tweet.lbl_title.Text)
                     Assert.Equal("@taro ", Forms.frm_tweet.txt_tweet.Text)
                     Forms.frm_tweet.Close()
                     Assert.True(f.Enabled)
                     f.btn_RT.PerformClick()
                     Assert.Equal("RT @taro: 投稿2 ", Forms.frm_tweet.txt_tweet.Text)
                 End Sub)
    End Sub

    ''' <summary>
    ''' A blank post is refused by the server: its one message lands in Messages, while the post
    ''' window stays open and Form3 stays disabled.
    ''' </summary>
    <Fact>
    Public Sub EmptyPostShowsTheServersReasonAndStays()
        RunUi(3, Sub(server)
                     WriteSettings()
                     Dim f As bt2Box.Form3 = StartProgram()
                     f.btn_tweet.PerformClick()
                     Dim t As bt2Box.frm_tweet = Forms.frm_tweet
                     t.txt_tweet.Text = " "
                     t.btn_send.PerformClick()
                     Assert.Equal({"つぶやきが入力されていません。"}, Messages)
                     Assert.True(t.Visible)
                     Assert.False(f.Enabled)
                 End Sub)
    End Sub

    ''' <summary>
    ''' The version window is shown directly, without the start sequence, and its OK button must
    ''' dispose the form rather than only hide it.
    ''' </summary>
    <Fact>
    Public Sub VersionWindowShowsNameAndVersion()
        RunUi(0, Sub(server)
                     Dim v As bt2Box.frm_version = Forms.frm_version
                     v.Show()
                     Assert.Equal("bt2Box", v.lbl_name.Text)
                     Assert.Equal("Version 1.0.0.0", v.lbl_version.Text)
                     v.btn_ok.PerformClick()
                     Assert.True(v.IsDisposed)
                 End Sub)
    End Sub

End Class
