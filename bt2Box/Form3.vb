' Shows a timeline of tweets in a grid that refreshes itself on a timer and raises a tray balloon
' and a sound when new tweets arrive. Form3_Load checks the settings with Check_Load, and InitProc
' then builds the grid and the DT_Twit schema before the first DispProc. Each refresh runs
' DispProc, then ReadTweet: frm_Main fills STR_HTTP_Res, JsonRead02 parses it, DataMerge_Json02
' and AddDt_byRow add the unseen tweets and fetch their profile images, and the result is sorted
' and trimmed into DT_Twit. Disp_GridView then rebinds the grid and styles it from the XML config.
' NUM_Count_Add and STR_Balloon_Text carry each refresh's results to Timer1_Tick, while reply,
' retweet and tweet actions pause the timer and open frm_tweet.
Imports System.Web.Script.Serialization
Imports System.Xml.Serialization
Imports System.IO
Imports System.Net

Imports TwiPonBoxFW
Imports TwiPonBoxFW.ComUtil
Imports TwiPonBoxFW.Type
Imports TwiPonBoxFW.XmlUtil
Imports TwiPonBoxFW.AppConst

Partial Public Class Form3

    ''' <summary>
    ''' Row limit for DT_Twit. Check_Load overwrites it from NUM_DATA_MAX_REC before InitProc runs,
    ''' and the new value must lie within NUM_MAX_Count_min to NUM_MAX_Count_max, 20 to 200
    ''' inclusive.
    ''' </summary>
    Private NUM_MAX_Count As Integer = 10
    Private NUM_MAX_Count_min As Integer = 20
    Private NUM_MAX_Count_max As Integer = 200
    Private NUM_ColWidth_image As Integer = 60   'ColWidth Of Column image
    ''' <summary>
    ''' Count of tweets newly added during the latest ReadTweet. DispProc resets it, AddDt_byRow
    ''' increments it and Timer1_Tick reads it. It counts rows before ReadTweet trims to
    ''' NUM_MAX_Count.
    ''' </summary>
    Public NUM_Count_Add As Integer = 0
    ''' <summary>
    ''' Set by InitProc from the image_path setting; GetImageFilePath resolves every profile image
    ''' file under this folder.
    ''' </summary>
    Private STR_SAVE_PATH_IMG As String
    ''' <summary>
    ''' Each successful add in AddDt_byRow overwrites this, so the balloon shows only the last tweet
    ''' added in a refresh.
    ''' </summary>
    Private STR_Balloon_Text As String
    Private STR_Balloon_Title As String = "新着ツイートがあります。"

    ''' <summary>
    ''' ReadTweet replaces this with a new table on each refresh, so a reference to an older
    ''' instance goes stale. Its columns and primary key are set once in InitProc and copied by
    ''' Clone and Copy.
    ''' </summary>
    Public DT_Twit As New System.Data.DataTable
    Public DT_Config As TwiPonAppClass
    ''' <summary>
    ''' Allowed range, in seconds, for the NUM_NEXT_INTERNAL refresh interval; Check_Load multiplies
    ''' by 1000 for Timer1.
    ''' </summary>
    Private NUM_NEXT_INTERNAL_min As Integer = 90
    Private NUM_NEXT_INTERNAL_max As Integer = 300

    ''' <summary>
    ''' Member names double as column names through ToString, in both DT_Twit and the grid. Only
    ''' image is an unbound grid column, and source and user_name have no DT_Twit column.
    ''' </summary>
    Public Enum GridColumns
        image
        id          'tweet_id
        text
        source
        created_at
        user_id
        user_screen_name
        user_name
        user_profile_image_url
        text_02
    End Enum

    ''' <summary>
    ''' Rereads the config on every call, so colour and font changes saved elsewhere show on the
    ''' next refresh. Any exception from the config, image loading or column lookup propagates to
    ''' DispProc.
    ''' </summary>
    Public Sub Disp_GridView()
        Dim NeedColName As String = GridColumns.image.ToString
        Try
            DT_Config = ReadXML_AppConf()

            ' A colour is applied only when all three components are set. RGB packs them as R +
            ' G*256 + B*65536, so R=255, G=0, B=0 gives 255, which FromOle turns into red. A
            ' non-numeric component makes CInt throw.
            If DT_Config.font_BackColor_R = String.Empty Or DT_Config.font_BackColor_G = String.Empty Or DT_Config.font_BackColor_B = String.Empty Then
                'None
            Else
                Dim cl As Color = ColorTranslator.FromOle(RGB(CInt(DT_Config.font_BackColor_R), CInt(DT_Config.font_BackColor_G), CInt(DT_Config.font_BackColor_B)))
                Me.BackColor = cl
                DataGridView1.DefaultCellStyle.BackColor = cl
            End If
            If DT_Config.font_ForeColor_R = String.Empty Or DT_Config.font_ForeColor_G = String.Empty Or DT_Config.font_ForeColor_B = String.Empty Then
                'None
            Else
                Dim cl As Color = ColorTranslator.FromOle(RGB(CInt(DT_Config.font_ForeColor_R), CInt(DT_Config.font_ForeColor_G), CInt(DT_Config.font_ForeColor_B)))
                DataGridView1.DefaultCellStyle.ForeColor = cl
            End If

            ' CInt rounds a fractional size to an even number, so "10.5" becomes a 10-point font
            ' and "11.5" a 12-point font.
            If DT_Config.font_Size = String.Empty Or DT_Config.font_Size = "" Or DT_Config.font_family = "" Then

            Else
                Dim f As New System.Drawing.Font(DT_Config.font_family, CInt(DT_Config.font_Size))
                DataGridView1.DefaultCellStyle.Font = f
            End If

            'For clear image column
            Dim DT As New System.Data.DataTable
            ' Binding an empty table clears the bound columns and rows. The unbound image column
            ' stays and is removed next.
            DT.Clear()
            DataGridView1.DataSource = DT
            ' Remove throws ArgumentException if no column named image exists, so InitProc must
            ' add it before the first call.
            DataGridView1.Columns.Remove(NeedColName)
            ' Holds the UI thread for 200 ms between removing and re-adding the image column.
            System.Threading.Thread.Sleep(200)

            ' Added while the grid has no bound columns, so when DT_Twit is bound below the image
            ' column comes before every generated column.
            Dim imgColum As New DataGridViewImageColumn
            imgColum.Name = NeedColName
            imgColum.ValuesAreIcons = False
            DataGridView1.Columns.Add(imgColum)

            ' Rows take the stored height, since Mono does not size them to their text.
            DataGridView1.RowTemplate.Height = CInt(DT_Config.font_rHeight)
            ' Binding generates one grid column per DT_Twit column, so the column lookups by name
            ' below need DT_Twit to have the schema set in InitProc.
            DataGridView1.DataSource = DT_Twit
            'GridColms mapping image col
            DataGridView1.Columns(GridColumns.image.ToString).Width = NUM_ColWidth_image     'DG Width
            ' With the designer width of 768 this gives the text column 768 - 90 = 678 pixels.
            DataGridView1.Columns(GridColumns.text.ToString).Width = DataGridView1.Width - (NUM_ColWidth_image + 30) 'Dg Text  Width 

            DataGridView1.Columns(GridColumns.text.ToString).DefaultCellStyle.WrapMode = DataGridViewTriState.True
            DataGridView1.Columns(GridColumns.text.ToString).DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft

            ' Each row's picture is the file named by its user_id in the image folder. If a file
            ' is missing, FromFile throws and the whole display call fails through the rethrow.
            For Each Dr As DataGridViewRow In DataGridView1.Rows

                Dim STR_user_id As String = Dr.Cells(GridColumns.user_id.ToString).Value

                Dim orgImg As System.Drawing.Image
                orgImg = System.Drawing.Image.FromFile(GetImageFilePath(STR_user_id))
                ' The image is scaled to a 48x48 copy and the original is disposed straight away.
                ' FromFile keeps its file locked until disposal, and DownloadImage deletes and
                ' rewrites these files.
                Dim btmImg As New Bitmap(orgImg, 48, 48)
                orgImg.Dispose()

                Dr.Cells(GridColumns.image.ToString).Value = btmImg
            Next

            'Grid Columns Hide
            DataGridView1.Columns(GridColumns.id.ToString).Visible = False
            DataGridView1.Columns(GridColumns.user_id.ToString).Visible = False
            DataGridView1.Columns(GridColumns.user_screen_name.ToString).Visible = False
            DataGridView1.Columns(GridColumns.text_02.ToString).Visible = False

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes data and display once. When ReadTweet added nothing, it returns before
    ''' Disp_GridView, so the grid and status label keep their old content and Timer1_Tick writes
    ''' the status text itself.
    ''' </summary>
    Public Sub DispProc()

        Try
            WriteLog02(com.GetConfig("Log"), "DispProc() :" & DateTime.Now.ToString())
            STR_Balloon_Text = ""
            NUM_Count_Add = 0
            Call ReadTweet()

            If NUM_Count_Add < 1 Then
                Return
            End If

            Disp_GridView()
            ToolStripStatusLabel1.Text = "Last Update: " & DateTime.Now.ToString("MM/dd HH:mm")

            Dim cnt As Integer = 0
            ' cnt runs alongside the For Each as the row index. It attaches ContextMenuStrip2 and
            ' the tooltip to every row's text cell, which Disp_GridView has just recreated.
            For Each Dr As DataGridViewRow In DataGridView1.Rows
                '添付
                DataGridView1(GridColumns.text.ToString, cnt).ContextMenuStrip = ContextMenuStrip2
                DataGridView1(GridColumns.text.ToString, cnt).ToolTipText = "右クリックで返信等ができます。"
                cnt = cnt + 1
            Next

            WriteLog02(com.GetConfig("Log"), "#_DispProc()_End: " & DateTime.Now.ToString())
        Catch ex As Exception
            WriteLog02(com.GetConfig("ErrorLog"), "[ERROR] " & ex.ToString)
            Throw ex
        End Try
    End Sub

    ''' -------------------------------------------------------------------------------------------------------------
    Public Sub WriteXML_AppConf(cls As TwiPonAppClass)

        Try
            Dim fnm As String = STR_FNM_Conf 'XML file
            Dim writingFileStream As FileStream
            Dim s As New XmlSerializer(GetType(TwiPonAppClass))
            writingFileStream = New FileStream(fnm, FileMode.Create)
            Using writingFileStream
                s.Serialize(writingFileStream, cls)
                writingFileStream.Close()
            End Using

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' -------------------------------------------------------------------------------------------------------------
    Public Function ReadXML_AppConf() As TwiPonAppClass

        Try

            Dim cls_Conf As TwiPonAppClass 'create cls

            Dim fnm As String = STR_FNM_Conf 'XML file

            Dim Ser As New XmlSerializer(GetType(TwiPonAppClass))
            Using fr As FileStream = New FileStream(fnm, FileMode.Open)
                cls_Conf = DirectCast(Ser.Deserialize(fr), TwiPonAppClass)
                fr.Close()
            End Using

            ReadXML_AppConf = cls_Conf

        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Writes a status message onto the start form's label.
    ''' </summary>
    Public Sub Set_Meaage_FormStart(str As String)
        frm_Start.lbl_msg.Text = str
    End Sub

    ''' <summary>
    ''' Order matters here. The image folder must exist before images are downloaded, and the image
    ''' column before Disp_GridView removes it. DT_Twit needs its schema and key before JsonRead02
    ''' clones it. DT_Config must be loaded before DispProc, since WriteLog02 and JsonRead02 read
    ''' it.
    ''' </summary>
    Public Sub InitProc()
        ' Only used for the window title. DT_Config is loaded separately, through this form's own
        ' ReadXML_AppConf further down.
        Dim xml_cnf As TwiPonAppClass

        Try
            'ReadXMLConfig
            xml_cnf = TwiPonBoxFW.XmlUtil.ReadXML_AppConf()

            Set_Meaage_FormStart(com.GetConfig("MSG_S001"))
            ' Check_Load has already set the interval from NUM_NEXT_INTERNAL, so enabling the
            ' timer here starts the periodic refresh.
            Timer1.Enabled = True
            Dim d As New DirectoryInfo(com.GetConfig("image_path"))
            If Not d.Exists Then d.Create()

            STR_SAVE_PATH_IMG = com.GetConfig("image_path")

            'DataGrid
            Me.Text = PAGE_TITLE_bt & ": " & xml_cnf.user_name
            ' The grid is display-only, with one selectable row at a time and no new-row line.
            DataGridView1.ColumnHeadersVisible = False
            DataGridView1.RowHeadersVisible = False
            DataGridView1.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            DataGridView1.ReadOnly = True
            DataGridView1.AllowUserToAddRows = False
            DataGridView1.MultiSelect = False
            DataGridView1.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCells

            'For image column
            Dim imgColum As New DataGridViewImageColumn
            imgColum.Name = GridColumns.image.ToString
            imgColum.ValuesAreIcons = False
            DataGridView1.Columns.Add(imgColum)

            'Create ToolTip_object
            Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
            ToolTip1.InitialDelay = 200
            ToolTip1.ReshowDelay = 200
            ToolTip1.AutoPopDelay = 10000
            ToolTip1.ShowAlways = True
            ToolTip1.SetToolTip(btn_tweet, "つぶやく。[F4]")
            ToolTip1.SetToolTip(btn_reply, "Replyします。[F5]")
            ToolTip1.SetToolTip(btn_RT, "Retweetします。[F6]")

            'データテーブル設定
            DT_Twit.Columns.Add(New System.Data.DataColumn(GridColumns.id.ToString, System.Type.GetType("System.Int64"))) 'tweet_id
            ' With the Int64 id column above, DT_Twit gets seven columns. The primary key on id
            ' set next makes Rows.Add throw a ConstraintException for an id already present, which
            ' is how AddDt_byRow counts only unseen tweets.
            DT_Twit.Columns.Add(New System.Data.DataColumn(GridColumns.text.ToString, System.Type.GetType("System.String")))
            DT_Twit.Columns.Add(New System.Data.DataColumn(GridColumns.user_id.ToString, System.Type.GetType("System.String")))
            DT_Twit.Columns.Add(New System.Data.DataColumn(GridColumns.text_02.ToString, System.Type.GetType("System.String")))
            DT_Twit.Columns.Add(New System.Data.DataColumn(GridColumns.user_screen_name.ToString, System.Type.GetType("System.String")))
            DT_Twit.Columns.Add(New System.Data.DataColumn(GridColumns.user_profile_image_url.ToString, System.Type.GetType("System.String")))
            DT_Twit.Columns.Add(New System.Data.DataColumn(GridColumns.created_at.ToString, System.Type.GetType("System.String")))

            'カラムID をプライマリーにする
            DT_Twit.PrimaryKey = New System.Data.DataColumn() {DT_Twit.Columns(GridColumns.id.ToString)}

            DT_Config = ReadXML_AppConf()

            ' NUM_Stat becomes run only after this call. Unless it is already run, this first pass
            ' parses whatever STR_HTTP_Res holds without a new fetch.
            Call DispProc()

            'work data
            frm_Main.NUM_Stat = AppStatus.run

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Returns False after showing a message when a setting is out of range, and Form3_Load then
    ''' exits. For example, NUM_NEXT_INTERNAL=120 passes and sets a 120000 ms interval, while 89 or
    ''' 301 fail. A non-numeric value makes CInt throw, and Form3_Load shows that in a message box.
    ''' </summary>
    Private Function Check_Load() As Boolean

        Try
            'NUM_DATA_MAX_REC Validation
            NUM_MAX_Count = CInt(com.GetConfig("NUM_DATA_MAX_REC"))
            ' Both limits are inclusive, so 20 and 200 are accepted and 19 and 201 are rejected.
            If NUM_MAX_Count < NUM_MAX_Count_min Or NUM_MAX_Count > NUM_MAX_Count_max Then
                MsgBox(com.GetConfig("MSG_ERROR_002"))
                Return False
            End If

            ''NUM_NEXT_INTERNAL Validation
            Dim num_next As Integer = CInt(com.GetConfig("NUM_NEXT_INTERNAL"))
            If num_next < NUM_NEXT_INTERNAL_min Or num_next > NUM_NEXT_INTERNAL_max Then
                MsgBox(com.GetConfig("MSG_ERROR_001"))
                Return False
            End If
            num_next = num_next * 1000
            Timer1.Interval = num_next

            Return True
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Turns a response string into rows with DT_Twit's columns and key but none of its rows. The
    ''' JSON must be an array of objects with ID, TEXT, CREATEAT and a nested user object holding
    ''' ID, USER_NAME, IMAGE_FNM and SCREEN_NAME. A missing key, a non-array response or a repeated
    ''' ID inside one response throws, so none of that response is used.
    ''' </summary>
    Private Function JsonRead02(ByVal s As String) As System.Data.DataTable

        Try

            'データテーブルを作成
            Dim DTJ As System.Data.DataTable = DT_Twit.Clone

            'JSON文字列からArrayオブジェクトを復元
            Dim js As New JavaScriptSerializer()
            ' JavaScriptSerializer returns arrays as Object() and objects as Dictionary(Of String,
            ' Object), so the late-bound d("user")("ID") below is a dictionary lookup.
            Dim a As Object = js.DeserializeObject(s)

            For Each d As Object In CType(a, Array)
                Dim DRX As System.Data.DataRow
                Dim STR_user_id As String
                Dim STR_user_name As String
                Dim STR_user_profile_image_url As String
                Dim STR_user_screen_name As Object
                Dim STR_text As String
                Dim STR_created_at As String

                STR_user_id = d("user")("ID")
                STR_user_name = d("user")("USER_NAME")
                STR_user_profile_image_url = d("user")("IMAGE_FNM")
                STR_user_screen_name = d("user")("SCREEN_NAME")
                STR_text = d("TEXT")
                STR_created_at = d("CREATEAT")

                DRX = DTJ.NewRow
                ' The id column is Int64, so the JSON ID must convert to a 64-bit integer, or the
                ' assignment throws.
                DRX(GridColumns.id.ToString) = d("ID")


                ' The visible text is "name: text", a line with ● plus user name and created_at,
                ' and a trailing line break. For SCREEN_NAME "abc" and TEXT "hi" it begins "abc:
                ' hi". text_02 keeps the bare TEXT for retweets and balloons.
                DRX(GridColumns.text.ToString) = STR_user_screen_name & ": " & STR_text
                DRX(GridColumns.text.ToString) += vbCrLf & "●" & STR_user_name & ", " & STR_created_at & vbCrLf
                ' An empty font_Size leaves the grid's own small font, as in Disp_GridView. At or
                ' below NUM_Min_font_Size one more line break is appended.
                If DT_Config.font_Size = String.Empty OrElse CInt(DT_Config.font_Size) <= NUM_Min_font_Size Then
                    DRX(GridColumns.text.ToString) += vbCrLf
                End If

                DRX(GridColumns.text_02.ToString) = STR_text
                DRX(GridColumns.user_id.ToString) = STR_user_id
                DRX(GridColumns.user_screen_name.ToString) = STR_user_screen_name
                DRX(GridColumns.user_profile_image_url.ToString) = STR_user_profile_image_url
                DRX(GridColumns.created_at.ToString) = STR_created_at
                DTJ.Rows.Add(DRX)


                Dim STR_MSG As String = String.Empty
                ' Writes one log line per parsed tweet with its id, user and text.
                STR_MSG = "ID=" & d("ID")
                STR_MSG &= ",u_id=" & STR_user_id
                STR_MSG &= ",u_name=" & STR_user_name
                STR_MSG &= ",text=" & STR_text

                WriteLog02(com.GetConfig("Log"), STR_MSG)
            Next

            JsonRead02 = DTJ

        Catch ex As Exception
            WriteLog02(com.GetConfig("ErrorLog"), "[ERROR] " & ex.ToString)
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Reports whether the row could be added: True on success and False on any exception, such as
    ''' a duplicate id under the table's primary key.
    ''' </summary>
    Private Function IsRowAdd_forId(row As System.Data.DataRow, dt As System.Data.DataTable) As Boolean

        Dim bln As Boolean
        Try
            dt.Rows.Add(row)
            bln = True
        Catch ex As Exception
            bln = False
        End Try

        Return bln

    End Function

    ''' <summary>
    ''' Returns a copy of DT_Twit with every parsed row that AddDt_byRow could add. The result is
    ''' neither sorted nor trimmed; ReadTweet does that. DT_Twit itself is left unchanged until
    ''' ReadTweet replaces it.
    ''' </summary>
    Private Function DataMerge_Json02(ByVal dt As System.Data.DataTable) As System.Data.DataTable


        Try

            Dim DRX As System.Data.DataRow
            Dim DT_Work As System.Data.DataTable
            Dim STR_WORK_TEXT As String
            Dim STR_WORK_user_id As String
            Dim STR_WORK_user_screen_name As Object

            DT_Work = DT_Twit.Copy

            '読込み結果の取り込み
            For Each dr As System.Data.DataRow In dt.Rows

                STR_WORK_user_id = dr(GridColumns.user_id.ToString)
                STR_WORK_user_screen_name = dr(GridColumns.user_screen_name.ToString)
                STR_WORK_TEXT = dr(GridColumns.text.ToString)

                ' A DataRow can be added only to the table that created it, so each parsed row is
                ' rebuilt through DT_Work.NewRow rather than added directly.
                DRX = DT_Work.NewRow
                DRX(GridColumns.id.ToString) = dr(GridColumns.id.ToString)
                DRX(GridColumns.text.ToString) = STR_WORK_TEXT
                DRX(GridColumns.text_02.ToString) = dr(GridColumns.text_02.ToString)
                DRX(GridColumns.user_id.ToString) = STR_WORK_user_id
                DRX(GridColumns.user_screen_name.ToString) = STR_WORK_user_screen_name
                DRX(GridColumns.user_profile_image_url.ToString) = dr(GridColumns.user_profile_image_url.ToString)
                DRX(GridColumns.created_at.ToString) = dr(GridColumns.created_at.ToString)

                Try
                    ' Any failure for one row is swallowed so the remaining rows are still merged.
                    AddDt_byRow(DT_Work, DRX)

                Catch ex As Exception

                End Try

            Next

            DataMerge_Json02 = DT_Work
        Catch ex As Exception
            WriteLog02(com.GetConfig("ErrorLog"), "[ERROR] " & ex.ToString)
            Throw ex
        End Try

    End Function

    ''' -------------------------------------------------------------------------------------------------------------
    Private Function AddDt_byRow(dt As System.Data.DataTable, row As System.Data.DataRow) As System.Data.DataTable

        Try

            Try
                dt.Rows.Add(row)
                STR_Balloon_Text = row(GridColumns.user_screen_name.ToString) & vbCrLf & row(GridColumns.text_02.ToString)
                NUM_Count_Add += 1

            Catch ex As Exception

                AddDt_byRow = dt
                Exit Function
            End Try

            Try
                ' Runs only for rows that were actually added. A failed download is logged but the
                ' row stays, and Disp_GridView later expects the image file for its user_id.
                DownloadImage(row(GridColumns.user_profile_image_url.ToString), row(GridColumns.user_id.ToString))

            Catch ex As Exception
                WriteLog02(com.GetConfig("ErrorLog"), "[ERROR] " & ex.ToString)
            End Try

            AddDt_byRow = dt

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' TwitterApi Get timeline 
    Private Sub ReadTweet()

        Try

            'Call Twitter から取得する。 
            If frm_Main.NUM_Stat = AppStatus.run Then
                ' Fetches only once NUM_Stat is run. Otherwise the existing STR_HTTP_Res is parsed
                ' again.
                frm_Main.ReadTweet()
            End If

            Dim DT_JsonR As System.Data.DataTable
            Dim DT_Merge As System.Data.DataTable
            Dim DT_Sorted As System.Data.DataTable
            Dim DT_Limit As System.Data.DataTable

            '''Response解析
            WriteLog02(com.GetConfig("Log"), frm_Main.STR_HTTP_Res)
            ' An unparsable response throws from here, so no rows are merged and NUM_Count_Add
            ' stays 0.
            DT_JsonR = JsonRead02(frm_Main.STR_HTTP_Res)

            '''表示件数(NUM_MAX_Count件)
            DT_Merge = DataMerge_Json02(DT_JsonR)

            'IDの大きい順にソート
            DT_Sorted = SortDataTable(DT_Merge, GridColumns.id.ToString & " DESC")
            ' DT_Limit takes the first NUM_MAX_Count rows of DT_Sorted. With a limit of 20 and 25
            ' merged rows, the last 5 are dropped. The copy then becomes DT_Twit.
            DT_Limit = DT_Twit.Clone
            For Each dr As System.Data.DataRow In DT_Sorted.Rows
                If DT_Limit.Rows.Count < NUM_MAX_Count Then
                    DT_Limit.ImportRow(dr)
                End If
            Next

            'データグリッドの更新
            DT_Twit = DT_Limit.Copy

        Catch ex As Exception
            WriteLog02(com.GetConfig("ErrorLog"), "[ERROR] " & ex.ToString)
            Throw ex
        End Try

    End Sub

    ''' -------------------------------------------------------------------------------------------------------------
    Private Function GetImageFilePath(uid As String) As String
        Dim baseDir As String = Path.GetFullPath(STR_SAVE_PATH_IMG & "\")
        Dim fullPath As String = Path.GetFullPath(STR_SAVE_PATH_IMG & "\" & uid)
        ' The length check rejects a path equal to the folder, such as an empty uid. StartsWith
        ' ignores case, matching Windows path comparison.
        If fullPath.Length <= baseDir.Length OrElse Not fullPath.StartsWith(baseDir, StringComparison.OrdinalIgnoreCase) Then
            Throw New ArgumentException("Invalid user id for image file: " & uid)
        End If
        Return fullPath
    End Function

    ''' -------------------------------------------------------------------------------------------------------------
    Public Sub DownloadImage(url As String, uid As String)

        Try

            Dim i As Integer

            ''Make File
            Dim filepath As String = GetImageFilePath(uid)
            ' File.Delete does nothing when the file is absent, so a first download needs no
            ' existence check.
            File.Delete(filepath)

            Dim fs As FileStream
            Dim st As Stream
            Dim request As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)
            Using response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse)
                st = response.GetResponseStream()

                fs = New FileStream(filepath, FileMode.Create, FileAccess.Write)

                Try
                    'Read i File. i -> bt_size
                    While True
                        ' ReadByte returns -1 only at the end of the stream and otherwise 0 to
                        ' 255, so Convert.ToByte cannot overflow.
                        i = st.ReadByte()
                        If i = -1 Then
                            Exit While
                        End If
                        fs.WriteByte(Convert.ToByte(i))
                    End While

                Finally
                    fs.Close()
                    st.Close()
                End Try
            End Using

        Catch ex As Exception
            WriteLog02(com.GetConfig("ErrorLog"), "[ERROR] " & ex.ToString)
            Throw ex
        End Try

    End Sub

    ''' -------------------------------------------------------------------------------------------------------------
    Public Sub Reply_Proc()

        'Choose_Row
        If DataGridView1.CurrentCell.RowIndex >= 0 Then
            Me.Enabled = False
            Timer1.Enabled = False
            frm_tweet.lbl_title.Text = DataGridView1(GridColumns.user_screen_name.ToString, DataGridView1.CurrentCell.RowIndex).Value & " さんに返信します。"
            frm_tweet.txt_tweet.Text = "@" & DataGridView1(GridColumns.user_screen_name.ToString, DataGridView1.CurrentCell.RowIndex).Value & " "
            frm_tweet.Show()

        End If

    End Sub

    ''' -------------------------------------------------------------------------------------------------------------
    Public Sub Retween_Proc()

        'Choose_Row
        If DataGridView1.CurrentCell.RowIndex >= 0 Then
            Me.Enabled = False
            Timer1.Enabled = False
            frm_tweet.lbl_title.Text = DataGridView1(GridColumns.user_screen_name.ToString, DataGridView1.CurrentCell.RowIndex).Value & " さんにRetweetします"
            frm_tweet.txt_tweet.Text = "RT @" & DataGridView1(GridColumns.user_screen_name.ToString, DataGridView1.CurrentCell.RowIndex).Value & ": "
            frm_tweet.txt_tweet.Text += DataGridView1(GridColumns.text_02.ToString, DataGridView1.CurrentCell.RowIndex).Value & " "
            frm_tweet.Show()

        End If

    End Sub

    ''' -------------------------------------------------------------------------------------------------------------
    Private Sub Form3_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only a user close is cancelled and turned into hiding in the tray. Application.Exit and
        ' other close reasons let the form close.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Visible = False
            NotifyIcon1.Visible = True  ' set notify icon visible
        End If
    End Sub

    ''' -------------------------------------------------------------------------------------------------------------
    Private Sub Form3_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' These keys reach the form first because Form3_Load sets KeyPreview. Exceptions from the
        ' actions are discarded.
        Try
            If e.KeyCode = Keys.F4 Then 'Tweet
                Call Tweet_Proc()
            ElseIf e.KeyCode = Keys.F5 Then 'Reply
                Call Reply_Proc()
            ElseIf e.KeyCode = Keys.F6 Then 'Retweet
                Call Retween_Proc()
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' --------------------Start processing----------------------------------------------------------------------------------
    Private Sub Form3_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Startup runs in order: duplicate-process check, Check_Load, then InitProc, and only
        ' after that are shortcut keys enabled.
        Dim sw As Boolean = False
        Try
            ' UBound of the process array is its count minus one, so two processes with this name
            ' give 1 and trigger the exit.
            If UBound(Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess.ProcessName), 1) > 0 Then
                Call MessageBox.Show("二重起動されました、終了します。", PAGE_TITLE_bt, MessageBoxButtons.OK, MessageBoxIcon.Error)
                '二重起動していた場合、終了する
                Application.Exit()
            Else

                sw = Check_Load()
                If sw = False Then
                    Application.Exit()
                    Exit Sub
                End If

                InitProc()
                Me.KeyPreview = True
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' -------------------------------------------------------------------------------------------------------------
    Private Sub Form3_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize

        ' Keeps the grid filling the window minus the fixed margins. The text column is resized
        ' only once it exists, since Resize can fire before the first binding.
        Dim num_w_margin As Integer = 25    'Margin_right and left 
        Dim num_h_margin As Integer = 60    'Margin_top and bottom 
        DataGridView1.Width = Me.Width - (DataGridView1.Location.X + num_w_margin)
        DataGridView1.Height = Me.Height - (DataGridView1.Location.Y + num_h_margin)
        If DataGridView1.Columns.Contains(GridColumns.text.ToString) Then
            DataGridView1.Columns(GridColumns.text.ToString).Width = DataGridView1.Width - (NUM_ColWidth_image + 30) 'Dg Text  Width 
        End If

    End Sub

    ''' <summary>
    ''' The timer is stopped during the refresh so a slow fetch or download cannot overlap the next
    ''' tick. It is re-enabled on both the success and error paths. Errors are only logged, so
    ''' polling continues.
    ''' </summary>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        Try
            Timer1.Enabled = False

            DispProc()

            If NUM_Count_Add > 0 Then
                ' Beep is the system beep, Wave plays sound_fnm, and any other value is silent.
                Select Case DT_Config.sound
                    Case SoundEnum.Beep
                        Beep()
                    Case SoundEnum.Wave
                        PlaySound(DT_Config.sound_fnm)
                    Case Else
                        'Nothing
                End Select

                ' The title gets the new-tweet count, for example three new tweets add " 3 件".
                NotifyIcon1.BalloonTipTitle = STR_Balloon_Title & " " & NUM_Count_Add & " 件"
                NotifyIcon1.BalloonTipText = STR_Balloon_Text
                NotifyIcon1.ShowBalloonTip(500)
                ToolStripStatusLabel1.Text = ToolStripStatusLabel1.Text & " /新着：" & NUM_Count_Add & "件"
            Else
                ToolStripStatusLabel1.Text = "Last Update: " & DateTime.Now.ToString("MM/dd HH:mm")
            End If

            ' Logs the managed heap size before and after a forced collection, together with the
            ' row counts.
            Dim totalBytesOfMemoryUsed1 As Integer = GC.GetTotalMemory(False)
            WriteLog02(com.GetConfig("Log"), "DispProc():Add_ct=" & NUM_Count_Add & ",All_CT= " & DT_Twit.Rows.Count & ",TotalMemory=" & totalBytesOfMemoryUsed1.ToString("N"))

            GC.Collect()
            Dim totalBytesOfMemoryUsed2 As Integer = GC.GetTotalMemory(False)
            WriteLog02(com.GetConfig("Log"), "Timer1_Tick()," & "All_CT= " & DT_Twit.Rows.Count & ",TotalMemory=" & totalBytesOfMemoryUsed2.ToString("N"))

            Timer1.Enabled = True
        Catch ex As Exception
            Timer1.Enabled = True
            WriteLog02(com.GetConfig("ErrorLog"), "[ERROR] " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Hides the tray icon before exiting so it does not linger. The exit reason is not
    ''' UserClosing, so FormClosing does not cancel it.
    ''' </summary>
    Private Sub 終了ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 終了ToolStripMenuItem.Click
        NotifyIcon1.Visible = False  ' set notify icon invisible
        Application.Exit()
    End Sub

    ''' -------------------------------------------------------------------------------------------------------------
    Public Sub Tweet_Proc()
        Me.Enabled = False
        Timer1.Enabled = False
        frm_tweet.Show()

    End Sub

    Private Sub btn_tweet_Click(sender As System.Object, e As System.EventArgs) Handles btn_tweet.Click
        Call Tweet_Proc()
    End Sub

    ''' <summary>
    ''' The column-header row gets ContextMenuStrip1 and row headers get ContextMenuStrip2. A data
    ''' cell gets ContextMenuStrip2 here only when its value is an Integer, and otherwise the
    ''' handler leaves e.ContextMenuStrip unchanged.
    ''' </summary>
    Private Sub DataGridView1_CellContextMenuStripNeeded(sender As System.Object, e As System.Windows.Forms.DataGridViewCellContextMenuStripNeededEventArgs) Handles DataGridView1.CellContextMenuStripNeeded
        Dim dgv As DataGridView = DirectCast(sender, DataGridView)
        If e.RowIndex < 0 Then
            e.ContextMenuStrip = ContextMenuStrip1
        ElseIf e.ColumnIndex < 0 Then
            e.ContextMenuStrip = ContextMenuStrip2
        Else
            Dim c As DataGridViewCell = dgv(e.ColumnIndex, e.RowIndex)
            If TypeOf c.Value Is Integer Then
                e.ContextMenuStrip = ContextMenuStrip2
                '添付
            End If
        End If
    End Sub

    ''' -------------------------------------------------------------------------------------------------------------
    Private Sub 返信ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 返信ToolStripMenuItem.Click
        Try
            Call Reply_Proc()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' -------------------------------------------------------------------------------------------------------------
    Private Sub RTToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RTToolStripMenuItem.Click
        Try
            Retween_Proc()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' -------------------------------------------------------------------------------------------------------------
    Private Sub btn_reply_Click(sender As System.Object, e As System.EventArgs) Handles btn_reply.Click
        Try
            Call Reply_Proc()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' -------------------------------------------------------------------------------------------------------------
    Private Sub btn_RT_Click(sender As System.Object, e As System.EventArgs) Handles btn_RT.Click
        Try
            Call Retween_Proc()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub OpenForm_StripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles OpenForm_StripMenuItem1.Click
        Me.Visible = True
    End Sub

    Private Sub オプションOToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub バージョン情報VToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Stops the refresh timer before opening the settings form.
    ''' </summary>
    Private Sub オプションOToolStripMenuItem_Click_1(sender As System.Object, e As System.EventArgs) Handles オプションOToolStripMenuItem.Click
        Try
            Timer1.Enabled = False
            frm_Set.Show()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub バージョン情報AToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles バージョン情報AToolStripMenuItem.Click
        frm_version.Show()
    End Sub

    ''' -------------------------------------------------------------------------------------------------------------
    Public Sub WriteLog02(ByVal fp As String, ByVal str As String)
        com.WriteLog(fp, str, DT_Config.log_opt)
    End Sub

    ''' -------------------------------------------------------------------------------------------------------------
    Private Sub NotifyIcon1_MouseClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseClick
        ' Restores a minimized or hidden window from the tray icon.
        Me.WindowState = FormWindowState.Normal  'window normal
        Me.Visible = True      'view window
    End Sub

    Private Sub アカウントToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles アカウントToolStripMenuItem.Click

        frm_Set2.Show()

    End Sub

    ''' <summary>
    ''' Exits with a non-user close reason, so FormClosing lets the form close instead of hiding it.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Application.Exit()
    End Sub

End Class
