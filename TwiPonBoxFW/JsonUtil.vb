''' <summary>
''' Parses JSON replies into ArrayLists by field name. Each function expects a JSON array of
''' objects, walks it with late-bound indexing, and keeps only the last element's values, returned
''' in a fixed order the caller reads by position. Any error, including a missing key, is rethrown.
''' </summary>
Public Class JsonUtil

    '==============================================================================================
    ' JSONからretcodeを抽出する
    '==============================================================================================
    Public Shared Function Get_JsonRetcode(ByVal s As String) As ArrayList
        Dim rtnArray As New ArrayList

        Try
            Dim tmp_s_ret = String.Empty
            Dim tmp_s_msg = String.Empty

            Dim js As New System.Web.Script.Serialization.JavaScriptSerializer()
            ' For a JSON array the serializer returns an Object array of dictionaries, which
            ' s_v("ret") then indexes by key.
            Dim obLis = js.DeserializeObject(s)

            For Each s_v As Object In obLis
                tmp_s_ret = s_v("ret")
                tmp_s_msg = s_v("msg")
            Next

            ' Example: [{"ret":"0","msg":"ok"}] gives ("0","ok"); an empty array gives two empty
            ' strings, and with several elements the last one wins.
            rtnArray.Add(tmp_s_ret)
            rtnArray.Add(tmp_s_msg)

            Get_JsonRetcode = rtnArray

        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ' msg にidが絡んでいる場合
    Public Shared Function Get_JsonRetcode_02(ByVal s As String) As ArrayList
        Dim rtnArray As New ArrayList

        Try
            Dim tmp_s_ret = String.Empty
            Dim tmp_s_id = String.Empty
            Dim tmp_s_msg = String.Empty

            Dim js As New System.Web.Script.Serialization.JavaScriptSerializer()
            Dim obLis = js.DeserializeObject(s)

            For Each s_v As Object In obLis
                tmp_s_ret = s_v("ret")
                tmp_s_id = s_v("id")
                tmp_s_msg = s_v("msg")
            Next

            ' Result order is ret, id, msg.
            rtnArray.Add(tmp_s_ret)
            rtnArray.Add(tmp_s_id)
            rtnArray.Add(tmp_s_msg)

            Get_JsonRetcode_02 = rtnArray

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ' SBXXX用のメソッド（性能向上）
    Public Shared Function Get_JsonRetcode_03(ByVal s As String) As ArrayList
        Dim rtnArray As New ArrayList

        Try
            Dim tmp_s_ret = String.Empty
            Dim tmp_s_ct_num = String.Empty
            Dim tmp_s_ct_num_24 = String.Empty
            Dim tmp_s_msg = String.Empty

            Dim js As New System.Web.Script.Serialization.JavaScriptSerializer()
            Dim obLis = js.DeserializeObject(s)

            For Each s_v As Object In obLis
                tmp_s_ret = s_v("ret")
                tmp_s_ct_num = s_v("ct_num")
                tmp_s_ct_num_24 = s_v("ct_num_24")
                tmp_s_msg = s_v("msg")
            Next

            ' Result order is ret, ct_num, ct_num_24, msg, so index 2 holds the value of key
            ' "ct_num_24".
            rtnArray.Add(tmp_s_ret)
            rtnArray.Add(tmp_s_ct_num)
            rtnArray.Add(tmp_s_ct_num_24)
            rtnArray.Add(tmp_s_msg)

            Get_JsonRetcode_03 = rtnArray

        Catch ex As Exception
            Throw ex
        End Try

    End Function

End Class
