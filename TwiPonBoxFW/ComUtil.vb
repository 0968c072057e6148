''' <summary>
''' Shared helpers for sound playback, date parsing, table sorting and link-text extraction.
''' PlaySound and StopSound share the single player field, so starting a sound always stops and
''' disposes the one before it. The other three functions are independent and rethrow any failure to
''' the caller.
''' </summary>
Public Class ComUtil

    '==============================================================================================
    ' * 音楽再生 
    '==============================================================================================
    Public Shared player As System.Media.SoundPlayer = Nothing

    ''' <summary>
    ''' Play returns at once while the sound plays on another thread, so the player stays in the
    ''' field until StopSound or the next PlaySound releases it.
    ''' </summary>
    Public Shared Sub PlaySound(ByVal waveFile As String)

        If Not player Is Nothing Then
            StopSound()
        End If

        player = New System.Media.SoundPlayer(waveFile)
        player.Play()
    End Sub

    Public Shared Sub StopSound()
        If Not player Is Nothing Then
            player.Stop()
            player.Dispose()
            player = Nothing
        End If
    End Sub

    Public Shared Function ConvGMT_ToDtaetime(ByVal gmt As String) As DateTime
        Dim rtnDtm As DateTime
        Dim str_ret As String
        Dim str_day_value As String
        Dim str_day_name As String
        Dim str_gmt As String
        Dim str_time As String
        Dim str_year As String

        Try
            ' Reads fixed character positions: "Wed Aug 27 13:08:45 +0000 2008" yields "2008",
            ' "Wed", "Aug", "27" and "13:08:45", rebuilt as "Wed , 27 Aug 2008 13:08:45 GMT"; any
            ' other layout gives wrong pieces or a parse exception.
            str_year = Right(gmt, 4)

            str_day_value = Left(gmt, 4)
            str_day_value = Trim(str_day_value)

            str_day_name = Mid(gmt, 5, 3)
            str_day_name = Trim(str_day_name)

            str_ret = Mid(gmt, 9, 2)
            str_ret = Trim(str_ret)

            str_time = Mid(gmt, 12, 8)
            str_time = Trim(str_time)

            str_gmt = str_day_value & " , " & str_ret & " " & str_day_name & " " & str_year & " " & str_time & " GMT"

            rtnDtm = Convert.ToDateTime(str_gmt)

        Catch ex As Exception
            Throw ex
        End Try

        Return rtnDtm
    End Function

    Public Shared Function SortDataTable(ByVal src As DataTable, ByVal sort_col As String) As DataTable
        Dim rtnVal As DataTable
        Dim rowV As DataRowView
        ' Clone copies only the columns, so rows are imported in the view's sort order, for
        ' example sort_col "id DESC"; an empty source gives an empty table with the same schema.
        rtnVal = src.Clone
        Try
            Dim dv As New DataView(src)
            dv.Sort = sort_col
            For Each rowV In dv
                rtnVal.ImportRow(rowV.Row)
            Next

        Catch ex As Exception
            Throw ex
        End Try

        Return rtnVal
    End Function

    Public Shared Function Get_SourceStr(ByVal str As String)
        Dim rtnVal As String = String.Empty

        Try
            rtnVal = str

            Dim int_selecct As Integer = 0

            ' Only text starting with an anchor tag is changed: "<a href=x>web</a>" becomes "web";
            ' any other text is returned as given.
            If Left(str, 2) = "<a" Or Left(str, 2) = "<A" Then
                int_selecct = str.IndexOf(">")
                rtnVal = str.Substring(int_selecct + 1)

                rtnVal = rtnVal.Replace("</a>", "")
                rtnVal = rtnVal.Replace("</A>", "")
            End If

        Catch ex As Exception
            Throw ex
        End Try

        Return rtnVal
    End Function

End Class
