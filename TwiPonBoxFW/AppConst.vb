''' <summary>
''' Holds app-wide settings as public Shared fields rather than constants, so any code can read or
''' reassign them at run time: setting file names, page titles, endpoint addresses, limits and a run
''' state.
''' </summary>
Public Class AppConst

    ' 設定値
    Public Shared STR_FNM_Conf As String = "TwiPonAppClass.xml"
    Public Shared STR_Conf_JA002 As String = "JA002_Class.xml"

    Public Shared STR_Conf_JA003 As String = "JA003_Class.xml"
    Public Shared STR_Conf_JA004 As String = "JA004_Class.xml"

    Public Shared PAGE_TITLE_TwiPon As String = "TwiPonBox2"
    Public Shared PAGE_TITLE_bt As String = "bt2Box"
    Public Shared URL_Twit As String = "http://twitter.com/statuses/friends_timeline.json"
    Public Shared URL_bt2 As String = "http://localhost/btrans/php/SB001.php?uid="

    Public Shared URL_TwitUpdate As String = "http://twitter.com/statuses/update.xml"
    ''' <summary>
    ''' Declared with no As clause, so this field is typed Object and holds the Integer 14.
    ''' </summary>
    Public Shared NUM_lIMIT_TWEET_DAY = 14

    Public Shared NUM_Min_font_Size As Integer = 12

    Public Enum AppStatus
        start = 0
        run = 1
    End Enum

End Class
