''' <summary>
''' Form that loads the initial-settings record, lets the user choose the minute step and base time,
''' and writes them back. On Load the minute combo gets 30, 15 and 10. init_DB_load then reads
''' settings into load_DB_buf, writing a default record first when DB_init_cnt is 0, and selects the
''' stored step and base hour. Saving runs a fixed sequence that fills init_buf slot by slot and
''' builds the time-slot list in minute_buf. init_update_proc then writes those slots to record 1 of
''' the random-access file, copies the list to sl_time_buf and closes the form.
''' </summary>
Public Class init_set_p1

    '*****************************************************************************
    '**                                                                         **
    '**                     定数定義（時間定数）                                **
    '**                                                                         **
    '*****************************************************************************
    Const SET_TIME As Integer = 700
    Const S_TIME As Integer = 7
    Const E_TIME As Integer = 31

    Dim strData() As String = _
            {"01", "02", "03", "04", "05", "06", _
             "07", "08", "09", "10", "11", "12"}

    ''' <summary>
    ''' Minute steps offered in cmb_minute. The stored setting is the index into this array, not the
    ''' minute value.
    ''' </summary>
    Dim strData1() As String = _
            {30, 15, 10}

    ''' <summary>
    ''' Holds the generated slot texts, 161 entries (0–160). minute_set leaves unused entries as
    ''' "0", which init_update_proc treats as the end of the list.
    ''' </summary>
    Dim minute_buf(160) As String

    Private Sub frm_init_set_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer

        Me.Text = titl_set_init

        'ツールチップの設定
        Call ToolTip_proc()

        cmb_minute.Items.Clear()
        cmb_BeseTime.Items.Clear()

        'コンボボックスに値を設定します
        For i = 0 To 2
            cmb_minute.Items.Add(strData1(i))
        Next

        Call init_DB_load()

    End Sub

    ''' <summary>
    ''' Creates three ToolTip objects with the same delays, one each for GroupBox1, GroupBox2 and
    ''' btn_save.
    ''' </summary>
    Private Sub ToolTip_proc()
        '------------tooltipの設定------------
        Dim FormToolTip1 As New ToolTip()
        Dim FormToolTip2 As New ToolTip()
        Dim FormToolTip3 As New ToolTip()

        With FormToolTip1
            .AutoPopDelay = TOOL_AUTO_D
            .InitialDelay = TOOL_INIT_D
            .ReshowDelay = TOOL_RESH_D
        End With
        FormToolTip1.SetToolTip(Me.GroupBox1, "就業開始時間を指定します")

        With FormToolTip2
            .AutoPopDelay = TOOL_AUTO_D '表示持続時間 
            .InitialDelay = TOOL_INIT_D  '最初に表示されるまでの待ち時間 
            .ReshowDelay = TOOL_RESH_D '連続表示時の待ち時間 
        End With
        FormToolTip2.SetToolTip(Me.GroupBox2, "分単位を指定します。" + vbCrLf + _
                                              "設定変更には十分注意して下さい。")

        With FormToolTip3
            .AutoPopDelay = TOOL_AUTO_D '表示持続時間 
            .InitialDelay = TOOL_INIT_D  '最初に表示されるまでの待ち時間 
            .ReshowDelay = TOOL_RESH_D '連続表示時の待ち時間 
        End With

        FormToolTip3.SetToolTip(Me.btn_save, "修正内容の登録を行います")
    End Sub

    Private Sub init_DB_load()
        Dim i As Integer

        Call init_file_load()

        If DB_init_cnt = 0 Then
            fileName = exfolder & TBL_init
            ' Opened in Random mode with record length Len(f_init), so record 1 holds the whole
            ' settings structure.
            FileOpen(fileNo, fileName, OpenMode.Random, , , Len(f_init))

            ' Reading record 1 before assigning defaults keeps any f_init fields not set below as
            ' they were stored.
            FileGet(fileNo, f_init, 1)

            With f_init
                .mente_name = "allarex"
                .mente_pwd = "0000"
                .minite_type = "0"
                .kind_1 = "3"
                .infm_1 = "0"
                .s1_year = "2008"
                .s1_month = "01"
                .e1_month = "12"
                .task_kind = "0"
                .bese_time = "9"
            End With

            FilePut(fileNo, f_init, 1)
            FileClose(fileNo)

            ' Mirrors the defaults into load_DB_buf so the rest of the load uses the same slots as
            ' a stored record; slots 23 and 24 hold task kind and base hour.
            load_DB_buf(0) = Trim(f_init.mente_name)
            load_DB_buf(1) = Trim(f_init.mente_pwd)
            load_DB_buf(2) = Trim(f_init.minite_type)
            load_DB_buf(3) = Trim(f_init.kind_1)
            load_DB_buf(4) = Trim(f_init.infm_1)

            load_DB_buf(23) = Trim(f_init.task_kind)

            load_DB_buf(5) = Trim(f_init.s1_year)
            load_DB_buf(6) = Trim(f_init.s1_month)
            load_DB_buf(7) = Trim(f_init.e1_month)

            load_DB_buf(24) = Trim(f_init.bese_time)
        End If

        Call Btime_fset()
        For i = 0 To 23
            cmb_BeseTime.Items.Add(bstime_buf(i))
        Next

        Dim mnt_t As String

        mnt_t = load_DB_buf(2)

        Dim s_hour As Integer

        Dim task_kind1, x_mestr1 As String

        task_kind1 = load_DB_buf(23)
        x_mestr1 = load_DB_buf(24)

        Dim str As String
        Dim j As Integer

        Dim cnt, indx As Integer
        Dim sl_bese_time As String

        For j = 0 To 2
            ' load_DB_buf(2) holds the step index as text, compared with j as a number: "0"
            ' selects 30, "1" selects 15 and "2" selects 10. j then serves as the combo index.
            If mnt_t = j Then
                str = strData1(j)
                Exit For
            End If
        Next j
        cmb_minute.SelectedIndex = j
        cmb_minute.SelectedItem = str

        cnt = 0

        '' ★検索する文字列の格納開始位置（文字列が見つかる開始位置）
        For j = 0 To 23
            ' Each entry ends in three characters such as ":00", and dropping them leaves the
            ' hour. An entry of " 9:00" keeps " 9", and Val gives 9. cnt counts the entries before
            ' the match, so it equals the matching index.
            sl_bese_time = bstime_buf(j)
            indx = Len(sl_bese_time) - 3
            s_hour = Val(Microsoft.VisualBasic.Left(sl_bese_time, indx))

            ' Val reads only leading digits, so a stored base time of "9" (the default) and "9:00"
            ' (as saved by cmb_time_set) both give 9.
            If Val(x_mestr1) = s_hour Then
                str = bstime_buf(j)
                Exit For
            End If
            cnt = cnt + 1
        Next j
        cmb_BeseTime.SelectedIndex = cnt

        cmb_BeseTime.SelectedItem = str

        Call task_kind_hyj(task_kind1)

    End Sub
    Private Sub minute_set()

        Dim slbuf As String
        Dim indx As Integer
        Dim i As Integer
        Dim s_hour, minute, e_hour As Integer
        Dim s_mestr1, cntr1, cntr2, ftime As String
        Dim sl_mestr, s_mestr As String
        Dim i_cntr As String


        sl_mestr = Trim(cmb_minute.SelectedItem)
        i_cntr = cmb_minute.SelectedIndex


        For i = 0 To 159
            ' Every slot is reset to "0" first, so the slot after the last one written is the end
            ' marker.
            minute_buf(i) = "0"
        Next i

        minute = 30
        cntr1 = "0"

        ' With nothing selected, the step defaults to 30 minutes and index "0", the same as the
        ' first combo entry.
        If sl_mestr <> "" Then
            minute = CInt(sl_mestr)
            cntr1 = i_cntr
        End If

        ' The start hour comes from the first bstime_buf entry and the end hour from the last,
        ' each found by dropping the three trailing characters.
        s_mestr = bstime_buf(0)
        ftime = bstime_buf(23)

        slbuf = s_mestr
        indx = Len(slbuf) - 3

        s_mestr = Microsoft.VisualBasic.Left(slbuf, indx)
        s_hour = Val(s_mestr)

        slbuf = ftime
        indx = Len(slbuf) - 3

        ftime = Microsoft.VisualBasic.Left(slbuf, indx)
        e_hour = Val(ftime)

        s_mestr1 = s_hour
        cntr2 = "0"
        i = 0
        minute_buf(i) = s_mestr1.PadLeft(2, " ") + ":" + cntr2.PadLeft(2, "0")  'ﾊﾟｯｷﾝｸﾞ処理
        ' Ends on the first slot whose hour equals e_hour, always at minute 0. If the start and end
        ' hours are equal, only one slot is written.
        Do Until Val(s_mestr1) = e_hour
            ' cntr2 is text, so + converts it to a number, adds the step and stores the sum back
            ' as text. Because 30, 15 and 10 all divide 60, the minutes reach exactly 60 before
            ' the hour advances.
            cntr2 = cntr2 + minute
            If cntr2 = 60 Then
                s_mestr1 = s_mestr1 + 1
                cntr2 = "0"

                ' Passing 23 wraps the hour to 0 and moves the end to the start hour, so an end
                ' hour below the start gives a full 24-hour cycle. With a 10-minute step that is
                ' 144 steps plus the first slot, or 145 entries in indexes 0–144, leaving index
                ' 145 as the "0" marker.
                If Val(s_mestr1) > 23 Then
                    s_mestr1 = "0"
                    e_hour = s_hour
                End If

            End If
            ' With step 30 from hour 7 to hour 9, this writes " 7:00", " 7:30", " 8:00", " 8:30"
            ' and " 9:00", five slots in all.
            minute_buf(i + 1) = s_mestr1.PadLeft(2, " ") + ":" + cntr2.PadLeft(2, "0") 'ﾊﾟｯｷﾝｸﾞ処理

            i = i + 1
        Loop
        ' Slot 2 stores the combo index, matching how init_DB_load reads load_DB_buf(2).
        init_buf(2) = cntr1

    End Sub
    ''' <summary>
    ''' Copies the stored start and end months into init_buf unchanged and sets slot 3 to 3. No
    ''' value is assigned to the function, so it returns 0.
    ''' </summary>
    Private Function s_e_month_set() As Integer
        Dim s_mestr1, e_mestr1 As String


        s_mestr1 = load_DB_buf(6)
        e_mestr1 = load_DB_buf(7)

        init_buf(6) = s_mestr1  '年度処理
        init_buf(7) = e_mestr1

        init_buf(3) = 3

    End Function
    Private Sub pswd_set()
        init_buf(0) = load_DB_buf(0)
        init_buf(1) = load_DB_buf(1)
    End Sub


    ''' <summary>
    ''' Reads record 1 and overwrites only the fields set from init_buf, so infm_1 and s1_year keep
    ''' their stored values. Slots 0–3, 6, 7, 23 and 24 must already be filled by btn_save_Click's
    ''' sequence.
    ''' </summary>
    Private Function init_update_proc() As Integer

        fileName = exfolder & TBL_init
        FileOpen(fileNo, fileName, OpenMode.Random, , , Len(f_init))
        FileGet(fileNo, f_init, 1)

        With f_init
            .mente_name = init_buf(0)
            .mente_pwd = init_buf(1)
            .minite_type = init_buf(2)
            .kind_1 = init_buf(3)

            .s1_month = init_buf(6)
            .e1_month = init_buf(7)

            .task_kind = init_buf(23)
            .bese_time = init_buf(24)

        End With
        FilePut(fileNo, f_init, 1)

        FileClose(fileNo)

        Dim i As Integer

        For i = 0 To 159
            ' sl_time_buf is cleared first, so after the copy its filled entries match exactly the
            ' list just built.
            sl_time_buf(i) = ""
        Next i
        i = 0
        ' Copying stops at the first "0" filler from minute_set; slots at hour 0 (" 0:00") are
        ' copied like any other.
        Do Until minute_buf(i) = "0"
            sl_time_buf(i) = minute_buf(i)
            i = i + 1
        Loop

        Me.Hide()
        Me.Close()
    End Function

    Private Sub btn_save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_save.Click

        Dim kind As Integer

        kind = s_e_month_set()

        If kind = 1 Then
            Exit Sub
        End If
        ' The order matters: each call fills init_buf slots that init_update_proc writes.
        ' minute_set also builds minute_buf, which init_update_proc copies.
        Call task_kind_set()

        Call cmb_time_set()
        Call minute_set()

        Call pswd_set()

        init_update_proc()

    End Sub
    Private Sub task_kind_set()
        ' Task kind is carried over from the loaded value unchanged.
        init_buf(23) = load_DB_buf(23)
    End Sub
    Private Sub task_kind_hyj(ByVal kind As String)

    End Sub

    Private Sub cmb_time_set()
        Dim slbuf As String
        Dim s_mestr As String

        Dim indx As Integer

        Dim sl_mestr As String


        sl_mestr = Trim(cmb_BeseTime.SelectedItem)

        slbuf = sl_mestr
        indx = Len(slbuf) - 3

        s_mestr = Microsoft.VisualBasic.Left(slbuf, indx)

        ' The trimmed item text, such as "9:00", is stored as is. The next init_DB_load recovers
        ' the hour from it with Val.
        init_buf(24) = sl_mestr

    End Sub
End Class
