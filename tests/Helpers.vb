Imports System.Reflection
Imports bt2Box.My
Imports TwiPonBoxFW

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs a test's windows on a thread of their own (the program's default forms are kept per
''' thread), in a new working folder, beside a bt2 server stand-in on the port of App.config.
''' </summary>
Friend Module Helpers

    ''' <summary>
    ''' Under Mono, System.Web's first use in the test host's AppDomain swaps the configuration
    ''' system for one that does not read App.config (a program's own domain keeps it): the test
    ''' host puts the client one back.
    ''' </summary>
    Sub New()
        Dim fld As FieldInfo = GetType(Configuration.ConfigurationManager).GetField("configSystem", BindingFlags.NonPublic Or BindingFlags.Static)
        bt2Box.com.GetConfig("Log")
        Dim client As Object = fld.GetValue(Nothing)
        Web.HttpUtility.UrlEncode("x y")
        fld.SetValue(Nothing, client)
        ' Mono's sound player spins until it is stopped where ALSA has no device (no sound card):
        ' ALSA gets a null one.
        Dim alsa As String = Path.Combine(Path.GetTempPath(), "bt2test_asound.conf")
        File.WriteAllText(alsa, "pcm.!default { type null }")
        Environment.SetEnvironmentVariable("ALSA_CONFIG_PATH", alsa)
    End Sub

    Public Const TimelineUrl As String = "http://localhost:8099/btrans/php/SB001.php?uid="

    ''' <summary>The texts of the message boxes the program showed during the test.</summary>
    Public Messages As New List(Of String)

    Public Sub RunUi(ByVal posts As Integer, ByVal test As Action(Of bt2Server.Bt2Server))
        Messages.Clear()
        NewWorkDir()
        Dim server As bt2Server.Bt2Server = StartServer(posts)
        Dim err As Exception = Nothing
        Dim th As New Thread(Sub()
                                 Dim tm As New Windows.Forms.Timer With {.Interval = 100}
                                 AddHandler tm.Tick, AddressOf CloseMessageBoxes
                                 tm.Start()
                                 Try
                                     test(server)
                                 Catch ex As Exception
                                     err = ex
                                 Finally
                                     tm.Dispose()
                                     For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                         f.Dispose()
                                     Next
                                 End Try
                             End Sub)
        th.SetApartmentState(ApartmentState.STA)
        th.Start()
        th.Join()
        server.Stop()
        If err IsNot Nothing Then Throw New Exception(err.Message & " messages: " & String.Join(" | ", Messages), err)
    End Sub

    ''' <summary>Makes a new empty working folder the current one.</summary>
    Public Sub NewWorkDir()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "bt2test_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Environment.CurrentDirectory = dir
    End Sub

    ''' <summary>Users 1 (taro, pass 1111) and 2 (hanako); post i by user 1 + i Mod 2.</summary>
    Public Function StartServer(ByVal posts As Integer) As bt2Server.Bt2Server
        Dim lines As New List(Of String)
        For i As Integer = 1 To posts
            lines.Add(String.Format("{{""ID"":{0},""USER_ID"":""{1}"",""TEXT"":""投稿{0}"",""CREATEAT"":""2026/12/16 10:{0:00}:00""}}", i, 1 + i Mod 2))
        Next
        File.WriteAllText("data.json", "{""users"":[{""ID"":""1"",""USER_NAME"":""山田 太郎"",""SCREEN_NAME"":""taro"",""PASS"":""1111""}," &
                          "{""ID"":""2"",""USER_NAME"":""鈴木 花子"",""SCREEN_NAME"":""hanako"",""PASS"":""2222""}]," &
                          """posts"":[" & String.Join(",", lines) & "]}")
        Dim server As New bt2Server.Bt2Server(8099, "data.json")
        server.Start()
        Return server
    End Function

    Public Function Forms() As MyProject.MyForms
        Return MyProject.Forms
    End Function

    ''' <summary>Writes the settings file for user 1; change may alter it first.</summary>
    Public Sub WriteSettings(Optional ByVal change As Action(Of Type.TwiPonAppClass) = Nothing)
        Dim cls As New Type.TwiPonAppClass With {.user_name = "taro", .user_pass = "1111", .user_id = "1"}
        If change IsNot Nothing Then change(cls)
        XmlUtil.WriteXML_AppConf(AppConst.STR_FNM_Conf, cls)
    End Sub

    ''' <summary>Starts the program as its start does and waits for the timeline.</summary>
    Public Function StartProgram() As bt2Box.Form3
        Forms.frm_Main.Show()
        WaitFor(Function() Forms.frm_Main.NUM_Stat = AppConst.AppStatus.run)
        Return Forms.Form3
    End Function

    Public Sub WaitFor(ByVal cond As Func(Of Boolean))
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Do Until cond()
            If sw.Elapsed.TotalSeconds > 20 Then Throw New TimeoutException("waited in vain; messages: " & String.Join(" | ", Messages))
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>Refreshes once, as Form3's timer does, with no second tick to race the checks.</summary>
    Public Sub Tick(ByVal f As bt2Box.Form3)
        GetType(Windows.Forms.Timer).GetMethod("OnTick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.Timer1, {EventArgs.Empty})
    End Sub

    ''' <summary>Closes each message box the program opens, keeping its text.</summary>
    Private Sub CloseMessageBoxes(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            Dim fld As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            If fld IsNot Nothing AndAlso f.Visible Then
                Messages.Add(CStr(fld.GetValue(f)))
                f.Close()
            End If
        Next
    End Sub

    Public Function Settings() As Type.TwiPonAppClass
        Return XmlUtil.ReadXML_AppConf()
    End Function

    Public Function Timeline() As String
        Return bt2Box.com.GetHttpStr(TimelineUrl & "1")
    End Function

    ''' <summary>A short silent WAV file.</summary>
    Public Sub WriteWav(ByVal name As String)
        Using w As New BinaryWriter(File.Create(name))
            w.Write(Text.Encoding.ASCII.GetBytes("RIFF")) : w.Write(36 + 800)
            w.Write(Text.Encoding.ASCII.GetBytes("WAVEfmt ")) : w.Write(16) : w.Write(CShort(1)) : w.Write(CShort(1))
            w.Write(8000) : w.Write(8000) : w.Write(CShort(1)) : w.Write(CShort(8))
            w.Write(Text.Encoding.ASCII.GetBytes("data")) : w.Write(800) : w.Write(Enumerable.Repeat(CByte(128), 800).ToArray())
        End Using
    End Sub

End Module
