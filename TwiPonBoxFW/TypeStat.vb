''' <summary>
''' Groups plain holder classes whose fields are strings defaulting to empty, except clsCM001's
''' stat, which starts at "0". None has methods, so callers fill and read the fields directly.
''' </summary>
Public Class TypeStat

    Public Class clsCM001
        Public stat As String = "0"
    End Class

    ''' <summary>
    ''' Carries both ct_num and ct_num24, where clsJA007 keeps only ct_num24.
    ''' </summary>
    Public Class clsJA006
        Public ret As String = ""
        Public ct_num As String = ""
        Public ct_num24 As String = ""
        Public msg As String = ""
        Public sys_name As String = ""

    End Class

    ' SB007 （現在の状態を取得する)
    Public Class clsJA007
        Public ret As String = ""
        Public ct_num24 As String = ""
        Public msg As String = ""
        Public sys_name As String = ""

    End Class

    ' バランス(JA005)
    Public Class clsJA005
        Public s_JA008_01 As String = ""
        Public s_JA008_02 As String = ""
        Public s_JA008_03 As String = ""
        Public s_JA008_04 As String = ""
        Public s_JA008_05 As String = ""
        Public s_JA008_06 As String = ""

    End Class


End Class
