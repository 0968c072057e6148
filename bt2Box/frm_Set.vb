' Edits the application settings that Form3 keeps in an XML file. The load handler runs init_Proc,
' which reads the stored settings and fills the sound choice, the list of .wav files in the
' current folder, the logging box, the row height and the font and color previews. The font label
' and the two color panels hold the chosen font and colors between the dialog handlers and the OK
' handler, which reads them back when saving. OK rereads the file, overwrites the fields this form
' edits, writes it, closes this form, then has Form3 reload the settings, restart its timer and
' redraw its grid. Cancel writes nothing; it returns to Form3 or ends the program.
Imports System.IO
Imports TwiPonBoxFW
Imports TwiPonBoxFW.Type

Public Class frm_Set

    ' ---------------------------------------------------------------------
    '   機能：OKボタンイベント
    '   引数：sender (I) object : イベントオブジェクト
    '       ：e      (I) ebent  : イベント
    '   戻値：なし
    ' ---------------------------------------------------------------------
    Private Sub btn_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ok.Click
        Dim tpAC As TwiPonAppClass
        Try
            ' The settings are read fresh from the file, so any field this handler does not assign
            ' below is written back unchanged.
            tpAC = Form3.ReadXML_AppConf()

            '   着信音の指定を取得するマスターファイルを生成
            If RadioSound_No.Checked Then
                tpAC.sound = SoundEnum.NoSound
            ElseIf RadioSound_Beep.Checked Then
                tpAC.sound = SoundEnum.Beep
            ElseIf RadioSound_wave.Checked Then
                tpAC.sound = SoundEnum.Wave
                '   着信音コンボボックスのアイテムが未選択(インデックスが-1)なら
                If ComboBox1.SelectedIndex < 0 Then
                    MsgBox("WAVE形式ファイルを選択して下さい。")
                    ' Leaving here skips both the write and the close, so nothing is saved and the
                    ' form stays open until a file is chosen.
                    Exit Sub
                End If
                ' The bare file name is stored, the same form that init_Proc lists and reselects.
                tpAC.sound_fnm = ComboBox1.SelectedItem.ToString
            End If

            '   ログ出力するかを取得するマスターファイルを生成
            If check_log.Checked = True Then
                tpAC.log_opt = LogOpt.on_val
            Else
                tpAC.log_opt = LogOpt.off_val
            End If

            ' The height text is saved as typed, and its range is checked only by its Validating
            ' handler.
            tpAC.font_rHeight = txt_font_rHeight.Text
            ' Size and family come from the preview label's font, which the font dialog or
            ' init_Proc set, not from the size text box.
            tpAC.font_Size = lbl_font_dmy.Font.Size
            tpAC.font_family = lbl_font_dmy.Font.FontFamily.Name
            ' Each color is saved as three separate channel values taken from a panel's back
            ' color, which the color dialogs and init_Proc set.
            tpAC.font_BackColor_R = pnl_Color.BackColor.R
            tpAC.font_BackColor_G = pnl_Color.BackColor.G
            tpAC.font_BackColor_B = pnl_Color.BackColor.B
            tpAC.font_ForeColor_R = pnl_ForeColor.BackColor.R
            tpAC.font_ForeColor_G = pnl_ForeColor.BackColor.G
            tpAC.font_ForeColor_B = pnl_ForeColor.BackColor.B
            '   設定値をXMLに書き込む
            Form3.WriteXML_AppConf(tpAC)

            Me.Close()
            ' The settings are read back from the file rather than reused from tpAC, so Form3
            ' works from exactly what was written before its grid is redrawn.
            Form3.DT_Config = Form3.ReadXML_AppConf()
            Form3.Timer1.Enabled = True
            Form3.Show()
            Form3.Disp_GridView()
        Catch ex As Exception
            ' A failure before Me.Close leaves this form open, and the full exception text is
            ' shown.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ' ---------------------------------------------------------------------
    '   機能：初期処理を行う
    '   引数：なし
    '   戻値：なし
    ' ---------------------------------------------------------------------
    Sub init_Proc()
        ' The combo box is filled before the settings are read, so the stored wave file can then
        ' be reselected by name.
        Try
            Dim tpAC As TwiPonAppClass
            Dim files() As String
            Dim ext_dmy As Object
            Dim num_mod As String
            Dim log_opt As String
            ' This is relative to the current directory. Returned names start with the folder,
            ' for example "./ring.wav".
            files = Directory.GetFiles(".")

            '   .wav ファイル以外は除外
            For Each File As String In files
                ' The extension includes the dot, for example ".wav" for "./ring.wav".
                ext_dmy = Path.GetExtension(File)
                If ext_dmy = ".wav" Then
                    ' This turns "./ring.wav" into "ring.wav", the form stored in sound_fnm.
                    File = Path.GetFileName(File)
                    ComboBox1.Items.Add(File)
                End If
            Next

            tpAC = Form3.ReadXML_AppConf()
            '   着信音の指定を蘇生
            num_mod = tpAC.sound
            ' The string is converted to a number for the comparison. Any value other than NoSound,
            ' Beep or Wave leaves the designer default of no sound.
            If num_mod = SoundEnum.NoSound Then
                RadioSound_No.Checked = True
            ElseIf num_mod = SoundEnum.Beep Then
                RadioSound_Beep.Checked = True
            ElseIf num_mod = SoundEnum.Wave Then
                ' Setting Checked raises the CheckedChanged handlers, which enable or disable the
                ' file list to match.
                RadioSound_wave.Checked = True
                ' If the stored name is not among the listed files, no item is selected, and OK
                ' will then ask for a file.
                ComboBox1.SelectedItem = tpAC.sound_fnm
            End If

            log_opt = tpAC.log_opt
            ' Any value other than off_val turns logging on.
            If log_opt = LogOpt.off_val Then
                check_log.Checked = False
            Else
                check_log.Checked = True
            End If

            txt_font_rHeight.Text = tpAC.font_rHeight
            ' Both hidden boxes are filled, since closing the form validates them too.
            txt_font_size.Text = tpAC.font_Size
            ' CInt rounds the stored size to a whole point, for example 9.75 becomes 10. An empty
            ' size keeps the label's own font, as Form3 keeps the grid's.
            If tpAC.font_Size = String.Empty Then
                txt_font_size.Text = lbl_font_dmy.Font.Size
            Else
                lbl_font_dmy.Font = New Font(tpAC.font_family, CInt(tpAC.font_Size))
            End If
            Dim BackColor_dmy As Color
            Dim ForeColor_dmy As Color

            ' The panel keeps its designer color unless all three channels are stored. RGB packs
            ' red into the low byte, so channels 10, 20 and 30 give 10 + 20*256 + 30*65536 =
            ' 1971210, which FromOle turns back into that color.
            If tpAC.font_BackColor_R <> String.Empty And _
                tpAC.font_BackColor_G <> String.Empty And _
                tpAC.font_BackColor_B <> String.Empty Then
                BackColor_dmy = ColorTranslator.FromOle( _
                    RGB(tpAC.font_BackColor_R, _
                        tpAC.font_BackColor_G, _
                        tpAC.font_BackColor_B _
                        ) _
                    )
                pnl_Color.BackColor = BackColor_dmy
            End If

            ' The text color follows the same rule and packing, applied to the text color panel.
            If tpAC.font_ForeColor_R <> String.Empty And _
                tpAC.font_ForeColor_G <> String.Empty And _
                tpAC.font_ForeColor_B <> String.Empty Then
                ForeColor_dmy = ColorTranslator.FromOle( _
                    RGB(tpAC.font_ForeColor_R, _
                        tpAC.font_ForeColor_G, _
                        tpAC.font_ForeColor_B _
                        ) _
                    )
                pnl_ForeColor.BackColor = ForeColor_dmy
            End If

        Catch ex As Exception
            ' The load handler catches this and shows the message, so the form can open only
            ' partly filled.
            Throw ex
        End Try
    End Sub

    ' ---------------------------------------------------------------------
    '   機能：フォームロード処理
    '   引数：sender (I) object : イベントオブジェクト
    '       ：e      (I) ebent  : イベント
    '   戻値：なし
    ' ---------------------------------------------------------------------
    Private Sub frm_Set_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The title is set first, so the form is labeled even if init_Proc fails.
            Me.Text = AppConst.PAGE_TITLE_bt
            Call init_Proc()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ' ---------------------------------------------------------------------
    '   機能：キャンセルボタン処理
    '   引数：sender (I) object : イベントオブジェクト
    '       ：e      (I) ebent  : イベント
    '   戻値：なし
    ' ---------------------------------------------------------------------
    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        ' Only when NUM_Stat is run does Cancel return to Form3. Otherwise it ends the whole
        ' program.
        If frm_Main.NUM_Stat = AppConst.AppStatus.run Then
            ' Form3's timer is restarted here just as OK does, but no settings are written.
            Form3.Timer1.Enabled = True
            Form3.Show()
            Me.Close()
        Else
            Application.Exit()
        End If
    End Sub

    ' ---------------------------------------------------------------------
    '   機能：着信音選択がされた場合に、WAVEファイルを選択できるよう制御
    '   引数：sender (I) object : イベントオブジェクト
    '       ：e      (I) ebent  : イベント
    '   戻値：なし
    ' ---------------------------------------------------------------------
    Private Sub RadioSound_wave_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioSound_wave.CheckedChanged
        ' The button being unchecked also raises its event but does nothing, so each change of
        ' choice sets the list state once.
        If RadioSound_wave.Checked Then
            ComboBox1.Enabled = True
        End If
    End Sub

    ' ---------------------------------------------------------------------
    '   機能：着信音選択が「なし」の場合にWAVEファイル選択できないようにする
    '   引数：sender (I) object : イベントオブジェクト
    '       ：e      (I) ebent  : イベント
    '   戻値：なし
    ' ---------------------------------------------------------------------
    Private Sub RadioSound_No_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioSound_No.CheckedChanged
        ' The no-sound and beep handlers both disable the list, so a wave file can be picked only
        ' while the wave option is checked.
        If RadioSound_No.Checked Then
            ComboBox1.Enabled = False
        End If
    End Sub

    ' ---------------------------------------------------------------------
    '   機能：着信音選択が「ビープ音」の場合にWAVEファイル選択できないようにする
    '   引数：sender (I) object : イベントオブジェクト
    '       ：e      (I) ebent  : イベント
    '   戻値：なし
    ' ---------------------------------------------------------------------
    Private Sub RadioSound_Beep_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioSound_Beep.CheckedChanged
        If RadioSound_Beep.Checked Then
            ComboBox1.Enabled = False
        End If
    End Sub

    ' ---------------------------------------------------------------------
    '   機能：フォント高さテキストバリデート処理
    '   引数：sender (I) object : イベントオブジェクト
    '       ：e      (I) ebent  : イベント
    '   戻値：なし
    ' ---------------------------------------------------------------------
    Private Sub txt_font_rHeight_Validating _
        (ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
        Handles txt_font_rHeight.Validating
        If Not (IsNumeric(txt_font_rHeight.Text)) Then
            e.Cancel = True
            MessageBox.Show("数値以外が入力されています。")
        End If
        ' Cancelling keeps focus in the box. The range is inclusive after CInt rounding, which
        ' rounds halves to even: 49.5 becomes 50 and passes, 200.5 becomes 200 and passes, and
        ' 200.6 becomes 201 and fails.
        If CInt(txt_font_rHeight.Text) < 50 Or CInt(txt_font_rHeight.Text) > 200 Then
            e.Cancel = True
            MessageBox.Show("高さは、50以上、200以内の範囲を指定下さい。")
        End If
    End Sub

    ' ---------------------------------------------------------------------
    '   機能：フォントサイズテキストバリデート処理
    '   引数：sender (I) object : イベントオブジェクト
    '       ：e      (I) ebent  : イベント
    '   戻値：なし
    ' ---------------------------------------------------------------------
    Private Sub txt_font_size_Validating _
        (ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
        Handles txt_font_size.Validating
        If Not (IsNumeric(txt_font_size.Text)) Then
            e.Cancel = True
            MessageBox.Show("数値以外が入力されています。")
        End If
        ' The same rule applies with 6 to 30: 5.5 rounds to 6 and passes, 30.5 rounds to 30 and
        ' passes, and 31 fails.
        If CInt(txt_font_size.Text) < 6 Or CInt(txt_font_size.Text) > 30 Then
            e.Cancel = True
            MessageBox.Show("高さは、6以上、30以内の範囲を指定下さい。")
        End If
    End Sub

    ' ---------------------------------------------------------------------
    '   機能：初期値に戻すボタン左クリック処理
    '   引数：sender (I) object : イベントオブジェクト
    '       ：e      (I) ebent  : イベント
    '   戻値：なし
    ' ---------------------------------------------------------------------
    Private Sub btn_font_init_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_font_init.Click
        Try
            Dim tpACini As TwiPonAppClass
            Dim tpAC As TwiPonAppClass
            Dim bColor As Color
            Dim fColor As Color

            ' A new TwiPonAppClass supplies the default height, font and colors. Only the
            ' on-screen controls change, and nothing reaches the file until OK.
            tpACini = New TwiPonAppClass
            tpAC = Form3.ReadXML_AppConf()

            txt_font_rHeight.Text = tpACini.font_rHeight
            ' The default size is rounded to a whole point by CInt, as in init_Proc.
            lbl_font_dmy.Font = New Font(tpACini.font_family, CInt(tpACini.font_Size))
            bColor = ColorTranslator.FromOle( _
                    RGB(tpACini.font_BackColor_R, _
                        tpACini.font_BackColor_G, _
                        tpACini.font_BackColor_B _
                        ) _
                    )
            pnl_Color.BackColor = bColor
            fColor = ColorTranslator.FromOle( _
                    RGB(tpACini.font_ForeColor_R, _
                        tpACini.font_ForeColor_G, _
                        tpACini.font_ForeColor_B _
                        ) _
                    )
            pnl_ForeColor.BackColor = fColor

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ' ---------------------------------------------------------------------
    '   機能：背景色ボタン左クリック処理
    '   引数：sender (I) object : イベントオブジェクト
    '       ：e      (I) ebent  : イベント
    '   戻値：なし
    ' ---------------------------------------------------------------------
    Private Sub btn_Color_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Color.Click
        Try
            Dim cdBox As Object
            Dim tpAC As TwiPonAppClass
            ' The dialog opens on the panel's current color. Only an OK result changes the panel,
            ' and the panel color is what the OK handler saves.
            cdBox = ColorBuild(0)
            tpAC = Form3.ReadXML_AppConf()
            If cdBox.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                pnl_Color.BackColor = cdBox.Color
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ' ---------------------------------------------------------------------
    '   機能：カラーダイアログ生成処理
    '   引数：typ (I) Integer   : 0:背景色選択, other:文字色選択
    '   戻値：cd  (O) ColorDialog : カラーダイアログオブジェクト
    ' ---------------------------------------------------------------------
    Private Function ColorBuild(ByVal typ As Integer) As ColorDialog
        ' A typ of 0 seeds the dialog from the background panel and any other value seeds it from
        ' the text color panel. The caller shows the dialog and reads its Color.
        Dim cd As New ColorDialog

        Try
            If typ = 0 Then
                cd.Color = pnl_Color.BackColor
            Else
                cd.Color = pnl_ForeColor.BackColor
            End If
            ' FullOpen shows the custom color section at once, and SolidColorOnly limits picks to
            ' solid colors.
            cd.FullOpen = True
            cd.AnyColor = True
            cd.SolidColorOnly = True
            ' These four entries fill the dialog's custom color slots.
            cd.CustomColors = New Integer() {8405247, 16744512, 8453952, 4227327}
            cd.ShowHelp = True

            Return cd

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ' ---------------------------------------------------------------------
    '   機能：文字色ボタン左クリック処理
    '   引数：sender (I) object : イベントオブジェクト
    '       ：e      (I) ebent  : イベント
    '   戻値：なし
    ' ---------------------------------------------------------------------
    Private Sub btn_ForeColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ForeColor.Click
        Try
            Dim cdBox As Object
            Dim tpAC As TwiPonAppClass
            ' This follows the same flow as the background button with typ 1, updating the text
            ' color panel instead.
            cdBox = ColorBuild(1)
            tpAC = Form3.ReadXML_AppConf()
            If cdBox.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                pnl_ForeColor.BackColor = cdBox.Color
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ' ---------------------------------------------------------------------
    '   機能：フォントボタン左クリック処理
    '   引数：sender (I) object : イベントオブジェクト
    '       ：e      (I) ebent  : イベント
    '   戻値：なし
    ' ---------------------------------------------------------------------
    Private Sub btn_Font_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Font.Click
        Try
            ' The dialog starts from the preview label's font, so repeated edits build on the last
            ' choice.
            FontDialog1.Font = lbl_font_dmy.Font
            FontDialog1.FontMustExist = True
            FontDialog1.AllowVerticalFonts = False
            FontDialog1.ShowColor = False
            FontDialog1.ShowEffects = False
            FontDialog1.FixedPitchOnly = False
            FontDialog1.AllowVectorFonts = True

            ' Any result other than Cancel applies the font to the label, whose size and family
            ' the OK handler saves.
            If FontDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
                lbl_font_dmy.Font = FontDialog1.Font
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
