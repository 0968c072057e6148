Imports System.Reflection
Imports TwiPonBoxFW

''' <summary>Options, refresh, tray and logs of Form3.</summary>
Public Class Form3Tests

    ''' <summary>
    ''' Opens the options window from Form3's menu and returns the instance the menu opened. Default
    ''' forms are kept per thread, so Forms.frm_Set is that same window.
    ''' </summary>
    Private Shared Function OpenOptions(ByVal f As bt2Box.Form3) As bt2Box.frm_Set
        f.オプションOToolStripMenuItem.PerformClick()
        ' Form3 stops its refresh timer while options are being edited. Every test that uses this
        ' helper relies on that pause.
        Assert.False(f.Timer1.Enabled)
        Return Forms.frm_Set
    End Function

    <Fact>
    Public Sub OptionsSaveSoundLogFontAndColoursAndForm3RedrawsWithThem()
        RunUi(3, Sub(server)
                     WriteSettings()
                     WriteWav("ring.wav")
                     File.WriteAllText("note.txt", "")
                     Dim f As bt2Box.Form3 = StartProgram()
                     Dim s As bt2Box.frm_Set = OpenOptions(f)
                     ' Only the .wav file in the working folder is offered, not note.txt.
                     Assert.Equal({"ring.wav"}, s.ComboBox1.Items.Cast(Of String))
                     s.RadioSound_wave.Checked = True
                     s.ComboBox1.SelectedItem = "ring.wav"
                     s.check_log.Checked = True
                     s.lbl_font_dmy.Font = New Font(s.lbl_font_dmy.Font.FontFamily, 10)
                     s.pnl_Color.BackColor = Color.FromArgb(255, 255, 200)
                     s.pnl_ForeColor.BackColor = Color.FromArgb(0, 0, 128)
                     s.btn_ok.PerformClick()
                     Assert.Empty(Messages)
                     Dim c As Type.TwiPonAppClass = Settings()
                     ' Each setting is stored as a string. Choosing the wave sound stores sound
                     ' "2", a checked log stores log_opt "1", and each colour is split into R, G
                     ' and B, so (255, 255, 200) becomes "255", "255", "200".
                     Assert.Equal({"2", "ring.wav", "1", "10", s.lbl_font_dmy.Font.FontFamily.Name, "255", "255", "200", "0", "0", "128"},
                                  {c.sound, c.sound_fnm, c.log_opt, c.font_Size, c.font_family, c.font_BackColor_R, c.font_BackColor_G,
                                   c.font_BackColor_B, c.font_ForeColor_R, c.font_ForeColor_G, c.font_ForeColor_B})
                     ' OK also redraws Form3 straight away: the form's back colour, the grid's
                     ' fore colour and its font size take the new values.
                     Assert.Equal(Color.FromArgb(255, 255, 200).ToArgb(), f.BackColor.ToArgb())
                     Assert.Equal(Color.FromArgb(0, 0, 128).ToArgb(), f.DataGridView1.DefaultCellStyle.ForeColor.ToArgb())
                     Assert.Equal(10.0F, f.DataGridView1.DefaultCellStyle.Font.Size)
                     ' Closing the options window with OK gives Form3 back visible and with its
                     ' timer running.
                     Assert.True(f.Visible And f.Timer1.Enabled)
                 End Sub)
    End Sub

    <Fact>
    Public Sub OptionsBackToDefaultsAndCancel()
        RunUi(3, Sub(server)
                     ' Starts from settings that differ from the defaults, so the reset shows up
                     ' in both the window and the file.
                     WriteSettings(Sub(c)
                                       c.font_BackColor_G = "0"
                                       c.font_rHeight = "120"
                                   End Sub)
                     Dim f As bt2Box.Form3 = StartProgram()
                     Dim s As bt2Box.frm_Set = OpenOptions(f)
                     ' Button.PerformClick raises Click only for a button that can be selected, so
                     ' the button's tab is shown first.
                     s.TabControl1.SelectedTab = s.TabPage4
                     s.btn_font_init.PerformClick()
                     Assert.Equal({Color.White.ToArgb(), Color.Black.ToArgb()}, {s.pnl_Color.BackColor.ToArgb(), s.pnl_ForeColor.BackColor.ToArgb()})
                     Assert.Equal("90", s.txt_font_rHeight.Text)
                     ' Cancel leaves the settings file as it was, even after the reset to
                     ' defaults.
                     s.btn_cancel.PerformClick()
                     Assert.Equal({"0", "120"}, {Settings().font_BackColor_G, Settings().font_rHeight})
                     Assert.True(f.Visible And f.Timer1.Enabled)

                     s = OpenOptions(f)
                     s.TabControl1.SelectedTab = s.TabPage4
                     s.btn_font_init.PerformClick()
                     s.btn_ok.PerformClick()
                     ' OK after the reset saves the defaults: white gives G "255", the row height
                     ' is "90" and the font size is "14".
                     Assert.Equal({"255", "90", "14"}, {Settings().font_BackColor_G, Settings().font_rHeight, Settings().font_Size})
                     ' Rows already in the grid take the new height at once.
                     Assert.Equal(90, f.DataGridView1.Rows(0).Height)
                 End Sub)
    End Sub

    <Fact>
    Public Sub OptionsRefuseWavWithoutAFile()
        RunUi(3, Sub(server)
                     WriteSettings()
                     Dim s As bt2Box.frm_Set = OpenOptions(StartProgram())
                     s.RadioSound_wave.Checked = True
                     s.btn_ok.PerformClick()
                     ' Messages holds the texts that CloseMessageBoxes collected. Choosing the
                     ' wave sound with no file selected is refused: the setting keeps "0" and the
                     ' window stays open.
                     Assert.Equal({"WAVE形式ファイルを選択して下さい。"}, Messages)
                     Assert.Equal("0", Settings().sound)
                     Assert.True(s.Visible)
                 End Sub)
    End Sub

    <Fact>
    Public Sub RefreshCountsNewPostsOnceWithSoundBalloonAndStatus()
        RunUi(3, Sub(server)
                     WriteSettings(Sub(c)
                                       c.sound = "2"
                                       c.sound_fnm = "ring.wav"
                                   End Sub)
                     WriteWav("ring.wav")
                     Dim f As bt2Box.Form3 = StartProgram()
                     ' Posts straight to the server as user 2. After the 3 posts it started with,
                     ' this becomes post 4.
                     HttpUtil.Http_TweetSend(bt2Box.com.GetConfig("url_Tweet"), "2", "2222", "新しい投稿")
                     ' Runs a single refresh, so there is no second tick to change the counts
                     ' while they are checked.
                     Tick(f)
                     ' One new post gives "/新着：1件" after the update time.
                     Assert.Matches("^Last Update: \d\d/\d\d \d\d:\d\d /新着：1件$", f.ToolStripStatusLabel1.Text)
                     Assert.Equal("新着ツイートがあります。 1 件", f.NotifyIcon1.BalloonTipTitle)
                     ' The balloon shows the new post's screen name and its text, separated by a
                     ' line break.
                     Assert.Equal("hanako" & vbCrLf & "新しい投稿", f.NotifyIcon1.BalloonTipText)
                     ' A set player shows that the configured wave file was played.
                     Assert.NotNull(ComUtil.player)
                     ' The grid lists the posts newest first.
                     Assert.Equal({4L, 3L, 2L, 1L}, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CLng(r.Cells("id").Value)))

                     ' The next refresh brings the same posts again: none is counted twice.
                     Tick(f)
                     ' The second refresh returns the same four posts, so none of them counts as
                     ' new, the status line loses its count and the table keeps 4 rows.
                     Assert.Equal(0, f.NUM_Count_Add)
                     Assert.Matches("^Last Update: \d\d/\d\d \d\d:\d\d$", f.ToolStripStatusLabel1.Text)
                     Assert.Equal(4, f.DT_Twit.Rows.Count)
                 End Sub)
    End Sub

    <Fact>
    Public Sub RefreshWithNothingNewShowsTheTime()
        ' The server starts with no posts, so the timeline is empty.
        RunUi(0, Sub(server)
                     WriteSettings()
                     Dim f As bt2Box.Form3 = StartProgram()
                     ' A short interval lets Form3's own timer do the refresh soon, instead of
                     ' Tick.
                     f.Timer1.Interval = 50
                     WaitFor(Function() f.ToolStripStatusLabel1.Text.StartsWith("Last Update: "))
                     Assert.Equal(0, f.NUM_Count_Add)
                     Assert.Equal(0, f.DataGridView1.Rows.Count)
                 End Sub)
    End Sub

    <Fact>
    Public Sub CloseHidesToTheTrayWhoseIconAndMenuBringItBackAndEnd()
        RunUi(3, Sub(server)
                     WriteSettings()
                     Dim f As bt2Box.Form3 = StartProgram()
                     ' Closing only hides the form and shows the tray icon; the form is not
                     ' disposed.
                     f.Close()
                     Assert.False(f.Visible Or f.IsDisposed)
                     Assert.True(f.NotifyIcon1.Visible)
                     ' NotifyIcon has no public way to raise a click, so its protected
                     ' OnMouseClick is called through reflection. A left click shows the form
                     ' again.
                     GetType(NotifyIcon).GetMethod("OnMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(
                         f.NotifyIcon1, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
                     Assert.True(f.Visible)
                     f.Close()
                     ' The tray menu's open item also shows the form again.
                     f.OpenForm_StripMenuItem1.PerformClick()
                     Assert.True(f.Visible)
                     ' The exit item hides the tray icon and disposes the form.
                     f.終了ToolStripMenuItem.PerformClick()
                     Assert.False(f.NotifyIcon1.Visible)
                     Assert.True(f.IsDisposed)
                 End Sub)
    End Sub

    <Fact>
    Public Sub LogOnWritesLogAndErrorLog()
        RunUi(3, Sub(server)
                     WriteSettings(Sub(c) c.log_opt = "1")
                     Dim f As bt2Box.Form3 = StartProgram()
                     ' With the server stopped, the next timer refresh fails and writes to the
                     ' error log.
                     server.Stop()
                     f.Timer1.Interval = 50
                     ' The ErrorLog setting is a file name pattern filled in with the current
                     ' date.
                     Dim errorLog As String = String.Format(bt2Box.com.GetConfig("ErrorLog"), DateTime.Now)
                     WaitFor(Function() File.Exists(errorLog))
                     Dim sjis As Text.Encoding = Text.Encoding.GetEncoding("Shift_JIS")
                     ' Both logs are read as Shift_JIS. The normal log holds the name of user 2,
                     ' whose posts came from the timeline read before the server stopped.
                     Assert.Contains("u_name=鈴木 花子", File.ReadAllText(String.Format(bt2Box.com.GetConfig("Log"), DateTime.Now), sjis))
                     Assert.Contains("[ERROR] ", File.ReadAllText(errorLog, sjis))
                 End Sub)
    End Sub

    <Fact>
    Public Sub EmptyFontSizeKeepsTheGridFontAndTheOptionsWindowsOwn()
        RunUi(3, Sub(server)
                     ' An empty font size still lets the timeline load into the grid.
                     WriteSettings(Sub(c) c.font_Size = "")
                     Dim f As bt2Box.Form3 = StartProgram()
                     Assert.Equal(3, f.DataGridView1.Rows.Count)
                     Dim s As bt2Box.frm_Set = OpenOptions(f)
                     s.btn_ok.PerformClick()
                     Assert.Empty(Messages)
                     ' OK then saves the options window's own font size, turned into a string by
                     ' CStr.
                     Assert.Equal(CStr(s.lbl_font_dmy.Font.Size), Settings().font_Size)
                 End Sub)
    End Sub

End Class
