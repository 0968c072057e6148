''' <summary>
''' Nests the app's settings classes and enums in one container class. TwiPonAppClass keeps every
''' value, numeric ones included, as a string with a default; TwiPonTimerClass holds two Shared
''' integers; LogOpt and SoundEnum number their cases from 0.
''' </summary>
Public Class Type

    ' TwiPonMAINアプリケーション保存クラス  APPCONST_STR_FNM_Conf
    Public Class TwiPonAppClass
        Public user_name As String = ""
        Public user_pass As String = ""
        Public user_id As String = "0"
        Public sound As String = "0"
        Public sound_fnm As String = ""
        Public log_opt As String = "0"
        Public font_rHeight As String = "90"
        Public font_Size As String = "14"
        Public font_family As String = "Arial"
        ''' <summary>
        ''' Color channels are decimal strings, by default a white background (255,255,255) and
        ''' black text (0,0,0), so a reader must parse them to numbers.
        ''' </summary>
        Public font_BackColor_R As String = "255"
        Public font_BackColor_G As String = "255"
        Public font_BackColor_B As String = "255"
        Public font_ForeColor_R As String = "0"
        Public font_ForeColor_G As String = "0"
        Public font_ForeColor_B As String = "0"

        Public sub_user_name As String = ""
        Public sub_user_pass As String = ""

        Public bt_user_pass As String = "1111"
        Public bt_user_id As String = "0"

        Public AccessToken As String = "YOUR_ACCESS_TOKEN"
        Public AccessTokenSecret As String = "YOUR_ACCESS_TOKEN_SECRET"
        Public sub_AccessToken As String = "YOUR_SUB_ACCESS_TOKEN"
        Public sub_AccessTokenSecret As String = "YOUR_SUB_ACCESS_TOKEN_SECRET"

    End Class

    Public Class TwiPonTimerClass
        ''' <summary>
        ''' Shared fields, so one value is seen by all code rather than one per instance.
        ''' </summary>
        Public Shared Friend_TL As Integer = 70
        Public Shared User_TL As Integer = 300
    End Class

    ' Log記録機能（利用フラグ）
    Public Enum LogOpt
        off_val = 0
        on_val = 1
    End Enum

    ' サウンドタイプ
    Enum SoundEnum
        NoSound = 0
        Beep = 1
        Wave = 2
    End Enum

End Class
