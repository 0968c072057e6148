' Saves and loads two object types as XML files through XmlSerializer: an app-settings object of
' Type.TwiPonAppClass and a clsCM001 object. The writers create or overwrite the file at the path
' they are given. The settings reader always reads the fixed path AppConst.STR_FNM_Conf, while the
' clsCM001 reader takes its path from the caller. Every method passes any exception on to its
' caller.
Imports System.Xml.Serialization
Imports System.IO

Imports TypeStat

Imports System.Web
Imports System.Web.Script.Serialization
Imports System.Data.SqlClient

''' <summary>
''' XMLユーティリティクラス
''' </summary>
Public Class XmlUtil

    ''' <summary>
    ''' アプリ設定情報XMLファイルに書き込む（新規作成する）
    ''' </summary>
    Public Shared Sub WriteXML_AppConf(ByVal fnm As String, ByVal cls As Type.TwiPonAppClass)
        Const cTHIS_METHOD_NAME As String = "WriteXML_AppConf"
        Try
            Dim xSerializer As New XmlSerializer(GetType(Type.TwiPonAppClass))
            ' FileMode.Create makes the file if it is missing and truncates it if present, so no
            ' tail of older, longer XML is left behind.
            Using fs As New FileStream(fnm, System.IO.FileMode.Create)
                'シリアル化し、XMLファイルに保存する
                xSerializer.Serialize(fs, cls)
                'ファイルを閉じる
                fs.Close()
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' アプリ設定情報XMLファイルを読み込み
    ''' </summary>
    Public Shared Function ReadXML_AppConf() As Type.TwiPonAppClass
        Const cTHIS_METHOD_NAME As String = "ReadXML_AppConf"
        Try
            '対象XMLファイル
            Dim fnm As String = AppConst.STR_FNM_Conf
            ' Since the read path is fixed, settings written with WriteXML_AppConf are read back
            ' only if that method was given this same path.
            Dim xSerializer As New XmlSerializer(GetType(Type.TwiPonAppClass))
            ' FileMode.Open throws when the file does not exist, and that error reaches the
            ' caller.
            Using fs As New FileStream(fnm, System.IO.FileMode.Open)
                'XMLファイルから、逆シリアル化
                Dim rtnVal As Type.TwiPonAppClass = DirectCast(xSerializer.Deserialize(fs), Type.TwiPonAppClass)
                'ファイルを閉じる
                fs.Close()
                ' Returning inside Using still disposes the stream before the caller receives the
                ' object.
                Return (rtnVal)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' CM001集計XMLファイルに書き込む
    ''' </summary>
    Public Shared Sub WriteXML_Stat(ByVal fnm As String, ByVal cls As clsCM001)
        Const cTHIS_METHOD_NAME As String = "WriteXML_Stat"
        Try
            Dim xSerializer As New XmlSerializer(GetType(clsCM001))
            Using fs As New FileStream(fnm, System.IO.FileMode.Create)
                'シリアル化し、XMLファイルに保存する
                xSerializer.Serialize(fs, cls)
                'ファイルを閉じる
                fs.Close()
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' CM001集計XMLファイルを読み込み
    ''' </summary>
    Public Shared Function ReadXML_Stat(ByVal fnm As String) As clsCM001
        Const cTHIS_METHOD_NAME As String = "ReadXML_Stat"
        Try
            Dim xSerializer As New XmlSerializer(GetType(clsCM001))
            ' A missing file fails here, as in ReadXML_AppConf.
            Using fs As New FileStream(fnm, System.IO.FileMode.Open)
                'XMLファイルから、逆シリアル化
                Dim rtnVal As clsCM001 = DirectCast(xSerializer.Deserialize(fs), clsCM001)
                'ファイルを閉じる
                fs.Close()
                Return (rtnVal)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
