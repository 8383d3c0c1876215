' Sets up and runs a form for editing three tiers of task codes, one tier per tab, which are kept
' in random-access files and in the in-memory tables data_t, data_m and data_l. tab_control_no
' picks the tier, and with it which cursor pair (Dt_, Dm_ or Dl_ now_no and last_no) and which
' controls are used. Each navigation button and the New button first calls task_chg_chk, which
' compares the controls with the table row and writes any difference to the file before the cursor
' moves. get_crent_data then copies the row at the cursor into the controls, and SetLblPosition
' shows the position. A new code is checked by Han_check and zero-padded, and the matching
' new-mode flag is set, so the next save appends the entry after the last record.
Option Strict Off
Option Explicit On
Partial Public Class f_task_set
    Inherits System.Windows.Forms.Form

    '----------------------------------------------------------------------------
    'Name       :f_task_set_Load
    'Parameter  :
    'Returns    :
    'Summary    :フォーム起動処理
    '           :
    'Date       :2006.10.09
    '----------------------------------------------------------------------------
    Private Sub f_task_set_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '画面タイトル(フォーム)
        Me.Text = titl_set_task

        'tooltip
        ToolTip_proc_main()

        'ファイルのチェック
        file_umu_chk_task()
        file_umu_chk_init()


        '[TBL_task.dat]を読込む
        task_file_load()
        ' The cursor starts on the last loaded record, because Dt_task_cnt is the count and
        ' cursors are 1-based.
        Dt_now_no = Dt_task_cnt
        '今の表示位置を保持
        data_t_cnt = Dt_task_cnt

        ' With no task records, only the list is drawn. The labels are not filled and init_DB_load
        ' is skipped, so the init table is not loaded in this case.
        If Dt_now_no = 0 Then
            '初期表示
            Call List_View_hyj()
            Exit Sub
        End If

        '現在データをラベルに表示する
        Call get_crent_data()
        ' 情報ラベル設定
        Call SetLblPosition()

        '一覧表示
        List_View_hyj()

        '初期値データのロード
        init_DB_load()

    End Sub
    '----------------------------------------------------------------------------
    'Name       :ToolTip_proc_main
    'Parameter  :
    'Returns    :
    'Summary    :tooltip制御処理
    '           :
    'Date       :2006.10.10
    '----------------------------------------------------------------------------
    Private Sub ToolTip_proc_main()

        'ボタンへのtooltip
        Call ToolTip_proc_btn()

        'tab0
        Call tab0_ToolTip_proc()

        'tab1
        Call tab1_ToolTip_proc()

        'tab2
        Call tab2_ToolTip_proc()

    End Sub
    '----------------------------------------------------------------------------
    'Name       :ToolTip_proc_btn
    'Parameter  :
    'Returns    :
    'Summary    :ボタンのtooltip表示設定
    '           :
    'Date       :2006.10.10
    '----------------------------------------------------------------------------
    Private Sub ToolTip_proc_btn()

        '新規
        Dim ToolTip1 As New ToolTip
        ' Each control gets its own ToolTip instance with the same three delay constants. A new
        ' button needs its own block like this one to get a tooltip.
        With ToolTip1
            .AutoPopDelay = TOOL_AUTO_D
            .InitialDelay = TOOL_INIT_D
            .ReshowDelay = TOOL_RESH_D
            .SetToolTip(btnNew, "新規登録を行います")
        End With


        '更新
        Dim ToolTip2 As New ToolTip
        With ToolTip2
            .AutoPopDelay = TOOL_AUTO_D
            .InitialDelay = TOOL_INIT_D
            .ReshowDelay = TOOL_RESH_D
            .SetToolTip(btnUpdate, "新規追加／修正データの登録を行います")
        End With

        '先頭
        Dim ToolTip3 As New ToolTip
        With ToolTip3
            .AutoPopDelay = TOOL_AUTO_D
            .InitialDelay = TOOL_INIT_D
            .ReshowDelay = TOOL_RESH_D
            .SetToolTip(btnFirst, "登録データの最初のデータを表示します")
        End With

        '前へ
        Dim ToolTip4 As New ToolTip
        With ToolTip4
            .AutoPopDelay = TOOL_AUTO_D
            .InitialDelay = TOOL_INIT_D
            .ReshowDelay = TOOL_RESH_D
            .SetToolTip(btnPrev, "一つ前の登録データを表示します")
        End With

        '後へ
        Dim ToolTip5 As New ToolTip
        With ToolTip5
            .AutoPopDelay = TOOL_AUTO_D
            .InitialDelay = TOOL_INIT_D
            .ReshowDelay = TOOL_RESH_D
            .SetToolTip(btnNext, "一つ後ろの登録データを表示します")
        End With

        '最後
        Dim ToolTip6 As New ToolTip
        With ToolTip6
            .AutoPopDelay = TOOL_AUTO_D
            .InitialDelay = TOOL_INIT_D
            .ReshowDelay = TOOL_RESH_D
            .SetToolTip(btnLast, "登録データの最後のデータを表示します")
        End With

        '[下位項目追加]ボタン
        Dim ToolTip7 As New ToolTip
        With ToolTip7
            .AutoPopDelay = TOOL_AUTO_D
            .InitialDelay = TOOL_INIT_D
            .ReshowDelay = TOOL_RESH_D
            .SetToolTip(btn_add, "指定された階層の下に項目を追加します")
        End With


    End Sub
    '----------------------------------------------------------------------------
    'Name       :tab0_ToolTip_proc
    'Parameter  :
    'Returns    :
    'Summary    :tab0のtooltip表示設定
    '           :
    'Date       :2006.10.10
    '----------------------------------------------------------------------------
    Private Sub tab0_ToolTip_proc()

        '新規用表示
        Dim ToolTip1 As New ToolTip
        ' The tooltip texts on each tab cover the code label, the name label (with a 15-character
        ' limit) and the group boxes for that tier.
        With ToolTip1
            .AutoPopDelay = TOOL_AUTO_D
            .InitialDelay = TOOL_INIT_D
            .ReshowDelay = TOOL_RESH_D
            .SetToolTip(Label1, "コードの入力は「新規追加」で行います")
        End With

        '名前入力
        Dim ToolTip2 As New ToolTip
        With ToolTip2
            .AutoPopDelay = TOOL_AUTO_D
            .InitialDelay = TOOL_INIT_D
            .ReshowDelay = TOOL_RESH_D
            .SetToolTip(Label2, "大項目名の入力を行います。" & vbCrLf & _
            "入力文字数は１５文字まで")
        End With

        '削除部分のtooltip
        Dim ToolTip3 As New ToolTip
        With ToolTip3
            .AutoPopDelay = TOOL_AUTO_D
            .InitialDelay = TOOL_INIT_D
            .ReshowDelay = TOOL_RESH_D
            .SetToolTip(GroupBox4, "チェックすると大項目リストから外されます")
        End With

        '小項目追加部分のtooltip
        Dim ToolTip4 As New ToolTip
        With ToolTip4
            .AutoPopDelay = TOOL_AUTO_D
            .InitialDelay = TOOL_INIT_D
            .ReshowDelay = TOOL_RESH_D
            .SetToolTip(GroupBox5, "指定した大項目の階層下に中項目を作成するかの設定を行う")
        End With

        '日付部分のtooltip
        Dim ToolTip5 As New ToolTip
        With ToolTip5
            .AutoPopDelay = TOOL_AUTO_D
            .InitialDelay = TOOL_INIT_D
            .ReshowDelay = TOOL_RESH_D
            .SetToolTip(GroupBox6, "大項目を設定した日付の設定を行う")
        End With

        '色部分のtooltip
        Dim ToolTip6 As New ToolTip
        With ToolTip6
            .AutoPopDelay = TOOL_AUTO_D
            .InitialDelay = TOOL_INIT_D
            .ReshowDelay = TOOL_RESH_D
            .SetToolTip(GroupBox7, "指定した大項目の色を設定します")
        End With

    End Sub
    '----------------------------------------------------------------------------
    'Name       :tab1_ToolTip_proc
    'Parameter  :
    'Returns    :
    'Summary    :tab1のtooltip表示設定
    '           :
    'Date       :2006.10.10
    '----------------------------------------------------------------------------
    Private Sub tab1_ToolTip_proc()

        '新規用表示
        Dim ToolTip1 As New ToolTip
        With ToolTip1
            .AutoPopDelay = TOOL_AUTO_D
            .InitialDelay = TOOL_INIT_D
            .ReshowDelay = TOOL_RESH_D
            .SetToolTip(Label12, "コードの入力は「新規追加」で行います")
        End With

        '名前入力
        Dim ToolTip2 As New ToolTip
        With ToolTip2
            .AutoPopDelay = TOOL_AUTO_D
            .InitialDelay = TOOL_INIT_D
            .ReshowDelay = TOOL_RESH_D
            .SetToolTip(Label13, "中項目名の入力を行います。" & vbCrLf & _
            "入力文字数は１５文字まで")
        End With


        '小項目追加部分のtooltip
        Dim ToolTip4 As New ToolTip
        With ToolTip4
            .AutoPopDelay = TOOL_AUTO_D
            .InitialDelay = TOOL_INIT_D
            .ReshowDelay = TOOL_RESH_D
            .SetToolTip(GroupBox9, "指定した中項目の階層下に小項目を作成するかの設定を行う")
        End With

    End Sub
    '----------------------------------------------------------------------------
    'Name       :tab2_ToolTip_proc
    'Parameter  :
    'Returns    :
    'Summary    :tab2のtooltip表示設定
    '           :
    'Date       :2006.10.10
    '----------------------------------------------------------------------------
    Private Sub tab2_ToolTip_proc()

        '新規用表示
        Dim ToolTip1 As New ToolTip
        With ToolTip1
            .AutoPopDelay = TOOL_AUTO_D
            .InitialDelay = TOOL_INIT_D
            .ReshowDelay = TOOL_RESH_D
            .SetToolTip(Label19, "コードの入力は「新規追加」で行います")
        End With

        '名前入力
        Dim ToolTip2 As New ToolTip
        With ToolTip2
            .AutoPopDelay = TOOL_AUTO_D
            .InitialDelay = TOOL_INIT_D
            .ReshowDelay = TOOL_RESH_D
            .SetToolTip(Label18, "小項目名の入力を行います。" & vbCrLf & _
            "入力文字数は１５文字まで")
        End With

    End Sub
    '----------------------------------------------------------------------------
    'Name       :init_DB_load
    'Parameter  :
    'Returns    :
    'Summary    :データロード処理
    '           :
    'Date       :2006.10.10
    '----------------------------------------------------------------------------
    Private Sub init_DB_load()

        '[TBL_init.dat]のロード
        init_file_load()

        '先頭データロード　・・・　[TBL_init.dat]ファイルに"先頭データ"がある場合セット
        If DB_init_cnt - 1 <> -1 Then
            load_DB_buf(23) = load_DB_buf(23)
        End If

    End Sub
    '----------------------------------------------------------------------------
    'Name       :btnFirst_Click
    'Parameter  :データの最初のデータを表示する
    'Returns    :
    'Summary    :
    '           : 
    'Date       :2006.10.09
    '----------------------------------------------------------------------------
    Private Sub btnFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFirst.Click
        ' The switch between tiers relies on tab_control_no being 0, 1 or 2; any other value moves
        ' no cursor, but get_crent_data and SetLblPosition are still called.
        Select Case tab_control_no
            Case 0
                ' Pending edits are saved first. When a save happens, tb1_chg_update moves
                ' Dt_now_no to the last record before this handler sets it again.
                task_chg_chk(tab_control_no)
                ' A last_no of 0 means the tier is empty. The cursor is then set to 0, which
                ' get_crent_data treats as nothing to show.
                If Dt_last_no <> 0 Then
                    Dt_now_no = 1
                Else
                    Dt_now_no = 0
                End If
            Case 1
                task_chg_chk(tab_control_no)
                If Dm_last_no <> 0 Then
                    Dm_now_no = 1
                Else
                    Dm_now_no = 0
                End If
            Case 2
                task_chg_chk(tab_control_no)
                If Dl_last_no <> 0 Then
                    Dl_now_no = 1
                Else
                    Dl_now_no = 0
                End If
        End Select
        Call get_crent_data()

        ' 情報ラベル設定
        Call SetLblPosition()
    End Sub
    '----------------------------------------------------------------------------
    'Name       :btnPrev_Click
    'Parameter  :１つ前のデータを表示
    'Returns    :
    'Summary    :
    '           : 
    'Date       :2006.10.09
    '----------------------------------------------------------------------------
    Private Sub btnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click

        ' twk keeps the old position so that a step below record 1 can be undone. For example, 1
        ' becomes 0 and is restored to 1; an empty tier goes from 0 to -1 and back to 0.
        Dim twk As Integer

        Select Case tab_control_no
            Case 0
                ' If task_chg_chk saves, it resets Dt_now_no to the record count first. Editing
                ' record 3 of 10 and pressing Prev therefore shows record 9, not record 2.
                task_chg_chk(tab_control_no)
                twk = Dt_now_no
                Dt_now_no = Dt_now_no - 1
                ' 現在データを取得
                If Dt_now_no <= 0 Then
                    Dt_now_no = twk
                End If

            Case 1
                task_chg_chk(tab_control_no)
                twk = Dm_now_no
                Dm_now_no = Dm_now_no - 1
                ' 現在データを取得
                If Dm_now_no <= 0 Then
                    Dm_now_no = twk
                End If

            Case 2
                task_chg_chk(tab_control_no)
                twk = Dl_now_no
                Dl_now_no = Dl_now_no - 1
                ' 現在データを取得
                If Dl_now_no <= 0 Then
                    Dl_now_no = twk
                End If
        End Select
        Call get_crent_data()

        ' 情報ラベル設定
        Call SetLblPosition()

    End Sub
    '----------------------------------------------------------------------------
    'Name       :btnNext_Click
    'Parameter  :
    'Returns    :
    'Summary    :
    '           : 
    'Date       :2006.10.09
    '----------------------------------------------------------------------------
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click

        ' The step is undone when it passes last_no. For example, at 5 of 5, 6 is greater than 5,
        ' so the cursor returns to 5.
        Dim twk As Integer

        Select Case tab_control_no
            Case 0
                ' After a save, task_chg_chk has already moved the cursor to the last record, so
                ' Next then stays there.
                task_chg_chk(tab_control_no)
                twk = Dt_now_no
                Dt_now_no = Dt_now_no + 1
                ' 現在データを取得
                If Dt_now_no > Dt_last_no Then
                    Dt_now_no = twk
                End If

            Case 1
                task_chg_chk(tab_control_no)
                twk = Dm_now_no
                Dm_now_no = Dm_now_no + 1
                ' 現在データを取得
                If Dm_now_no > Dm_last_no Then
                    Dm_now_no = twk
                End If

            Case 2
                task_chg_chk(tab_control_no)
                twk = Dl_now_no
                Dl_now_no = Dl_now_no + 1
                ' 現在データを取得
                If Dl_now_no > Dl_last_no Then
                    Dl_now_no = twk
                End If
        End Select

        Call get_crent_data()

        ' 情報ラベル設定
        Call SetLblPosition()

    End Sub
    '----------------------------------------------------------------------------
    'Name       :btnLast_Click
    'Parameter  :
    'Returns    :
    'Summary    :
    '           : 
    'Date       :2006.10.09
    '----------------------------------------------------------------------------
    Private Sub btnLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLast.Click
        ' The cursor is set straight to last_no, which is 0 for an empty tier. After a save in
        ' task_chg_chk this value is the same as the count the reload set.
        Select Case tab_control_no
            Case 0
                task_chg_chk(tab_control_no)
                Dt_now_no = Dt_last_no
            Case 1
                task_chg_chk(tab_control_no)
                Dm_now_no = Dm_last_no
            Case 2
                task_chg_chk(tab_control_no)
                Dl_now_no = Dl_last_no
        End Select

        Call get_crent_data()

        ' 情報ラベル設定
        Call SetLblPosition()
    End Sub
    '----------------------------------------------------------------------------
    'Name       :SetLblPosition
    'Parameter  :
    'Returns    :
    'Summary    :
    '           : 
    'Date       :2006.10.09
    '----------------------------------------------------------------------------
    Private Sub SetLblPosition()
        ' Shows the 1-based cursor and the total for the active tier, for example "3 / 10", or "0
        ' / 0" when the tier is empty. New mode replaces this text with "（新規）" instead.
        Select Case tab_control_no
            Case 0
                lblPosition.Text = Dt_now_no & " / " & Dt_last_no
            Case 1
                lblPosition.Text = Dm_now_no & " / " & Dm_last_no
            Case 2
                lblPosition.Text = Dl_now_no & " / " & Dl_last_no
        End Select
        
    End Sub
    '----------------------------------------------------------------------------
    'Name       :get_crent_data
    'Parameter  :
    'Returns    :
    'Summary    :
    '           : 
    'Date       :2006.10.09
    '----------------------------------------------------------------------------
    Private Sub get_crent_data()
        ' input_rgb is filled here so that tb1_chg_update can later compare the colour against the
        ' same row.
        Dim intIdx As Integer
        Dim rgb2, rgb1, rgb0, sday_tb As String
        Dim kou_flg As Integer

        '行数が0の場合　・・・ 抜ける
        Select Case tab_control_no
            Case 0
                ' A cursor of 0 means there is no record, and the controls keep whatever they
                ' hold.
                If Dt_now_no = 0 Then
                    Exit Sub
                End If
                ' Cursors are 1-based but the table rows are 0-based. Cursor 3, for example, reads
                ' row 2.
                intIdx = Dt_now_no - 1
                TextBox1.Text = data_t(intIdx, 1)       'コード
                txtTaskName.Text = data_t(intIdx, 2)    '名前
                txtsday.Text = ""
                sday_tb = data_t(intIdx, 3)
                If sday_tb <> "" Then
                    txtsday.Text = sday_tb
                End If
                ' Only a stored value of 1 checks the box. Any other value, including the 2 that
                ' tb1_chg_update writes for unchecked and the 0 that Val gives for an empty
                ' string, leaves it unchecked.
                kou_flg = Val(data_t(intIdx, 7))
                Select Case kou_flg
                    Case 1
                        CheckBox1.Checked = True
                    Case Else
                        CheckBox1.Checked = False
                End Select

                kou_flg = Val(data_t(intIdx, 10))
                Select Case kou_flg
                    Case 1
                        CheckBox3.Checked = True
                    Case Else
                        CheckBox3.Checked = False
                End Select

                rgb2 = data_t(intIdx, 4)
                rgb1 = data_t(intIdx, 5)
                rgb0 = data_t(intIdx, 6)
                ' The three colour strings are copied as they are, so later comparisons with
                ' columns 4 to 6 match until input_rgb is changed.
                input_rgb(DEF_RED) = rgb2
                input_rgb(DEF_GREEN) = rgb1
                input_rgb(DEF_BULE) = rgb0
                ' Color.FromArgb throws ArgumentException if any Val result is outside 0–255.
                ' Empty strings give 0, which shows as black.
                Label7.BackColor = Color.FromArgb(Val(rgb2), Val(rgb1), Val(rgb0))

            Case 1
                If Dm_now_no = 0 Then
                    Exit Sub
                End If

                intIdx = Dm_now_no - 1
                ' Middle-tier rows hold the code in column 2, the name in column 3 and the flag in
                ' column 4.
                txt_KoCode.Text = data_m(intIdx, 2)
                txt_Koname.Text = data_m(intIdx, 3)
                kou_flg = Val(data_m(intIdx, 4))

                Select Case kou_flg
                    Case 1
                        CheckBox4.Checked = True
                    Case Else
                        CheckBox4.Checked = False
                End Select

            Case 2

                If Dl_now_no = 0 Then
                    Exit Sub
                End If

                intIdx = Dl_now_no - 1
                ' Minor-tier rows hold the code in column 3 and the name in column 4. No flag is
                ' shown for this tier.
                txtmago_code.Text = data_l(intIdx, 3)
                txtmago_name.Text = data_l(intIdx, 4)

        End Select
    End Sub

    '----------------------------------------------------------------------------
    'Name       :btnNew_Click
    'Parameter  :
    'Returns    :
    'Summary    :
    '           : 
    'Date       :2006.10.09
    '----------------------------------------------------------------------------
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' task_chg_chk runs before the prompt, so any edit, or any entry still pending in new
        ' mode, is written to file first.
        Dim input_code As String
        Dim rtn_val_1 As Integer

        '変更あり判定
        Call task_chg_chk(tab_control_no)

label_1:

        'コード入力やり直し
        input_code = InputBox("コードを入力してください（半角数字5文字）" & vbCrLf & _
                                         "                                         " & vbCrLf & _
                                         "入力例                               　　" & vbCrLf & _
                                         "「3」を入力すると「00003」として登録されます。" & vbCrLf & _
                                         "「0」や半角数字以外を入力するとｴﾗｰとなります。", Msg_titl)
        'キャンセルされた時
        If input_code = "" Then
            'エラーメッセージ表示
            Call error_disp(0)
            ' InputBox returns an empty string both on Cancel and on OK with nothing typed, and
            ' both cases end here.
            Exit Sub
        End If


        'コードのチェック
        rtn_val_1 = Han_check(input_code)
        ' Any nonzero result from Han_check (1 = all zeros, 2 = too long, 3 = non-digit) is passed
        ' to task_error_disp, and nothing is created.
        If rtn_val_1 <> 0 Then
            'エラーメッセージ表示
            Call task_error_disp(rtn_val_1)
            Exit Sub
        End If

        '6文字超えたらループ
        If Len(input_code) > TASK_CODE_MAX Then
            GoTo label_1
        End If

        ' Only the tier shown on the active tab gets the new code. A tab_control_no outside 0 to 2
        ' creates nothing.
        Select Case tab_control_no
            Case 0
                Call btnNew_tab_oya(input_code)
            Case 1
                Call btnNew_tab_ko(input_code)
            Case 2
                Call btnNew_tab_mago(input_code)
        End Select

    End Sub
    '----------------------------------------------------------------------------
    'Name       :Han_check
    'Parameter  :半角数字のチェック
    'Returns    :
    'Summary    :文字列判定
    '           :文字列に使用出来ない文字があればエラー
    'Date       :2006.10.10
    '----------------------------------------------------------------------------
    Public Function Han_check(ByVal str_check As String) As Integer

        ' The result starts at 1, meaning no nonzero digit seen yet. It becomes 0 at the first
        ' digit from 1 to 9, becomes 3 at the first non-digit, and is 2 if the string is too long.
        ' For example, "007" gives 0, "000" gives 1, and "12a" gives 0 after the "1", then 3 at
        ' the "a".
        Dim idx As Integer
        Dim str_chk As String
        Dim lent As Integer


        Han_check = 1

        lent = Len(str_check)
        ' The length check comes before any character check, so an over-long string gives 2 even
        ' if it also has bad characters.
        If lent > TASK_CODE_MAX Then
            '文字数ｴﾗｰ
            Han_check = 2
            Exit Function
        End If

        For idx = 0 To lent - 1
            str_chk = Mid(str_check, idx + 1, 1)

            ' The loop stops at the first bad character. Because 3 overwrites any 0 set earlier, a
            ' nonzero digit before a bad character does not hide it.
            If Not (str_chk >= "0" And str_chk <= "9") Then
                '使用出来ない文字がある
                Han_check = 3
                Exit For
            End If
            '0以外が入力されている場合
            If str_chk >= "1" And str_chk <= "9" Then
                '0以外の文字入力あり
                Han_check = 0
            End If

        Next

    End Function
    '----------------------------------------------------------------------------
    'Name       :btnNew_tab_oya
    'Parameter  :
    'Returns    :
    'Summary    :大タブの新規ボタンが押された時の処理
    '           :
    'Date       :2006.10.10
    '----------------------------------------------------------------------------
    Private Sub btnNew_tab_oya(ByVal input_code As String)
        ' The code is left-padded to TASK_CODE_MAX. With the width of 5 that the prompt describes,
        ' "3" becomes "00003", so equal numbers always give equal codes.
        Dim sts As String
        Dim kind As Integer

        '入力されたコードに前ゼロを付加
        input_code = input_code.PadLeft(TASK_CODE_MAX, "0")

        kind = 0
        '同じコードがないかチェック
        sts = Dt_code_srch(input_code, kind)

        ' Dt_code_srch returns "ff" when kind 0's table already has the padded code. The entry is
        ' then refused and the tier's new-mode flag does not change.
        If sts = "ff" Then
            '同じコードがある
            error_disp(1)
            Exit Sub
        End If

        ' btnNew_Click has already called task_chg_chk, which writes a pending new entry and
        ' clears new_task_f whenever it finds a difference. So this branch is taken only when that
        ' check wrote nothing.
        If new_task_f = 1 Then

            'バッファカウントアップ
            t_buf_cnt = t_buf_cnt + 1

            'バッファに1件追加処理
            task_add_save(kind)

        Else
            ' Entering new mode puts the code in TextBox1 and clears the other inputs. It leaves
            ' Dt_now_no unchanged, and tb1_chg_update uses that to choose how it compares.
            new_task_f = 1
            txtTaskName.Select()
            TextBox1.Text = input_code

            '入力ボックスをクリアする
            tb_gamen_clr(kind)

            lblPosition.Text = "（新規）"
        End If

    End Sub
    '----------------------------------------------------------------------------
    'Name       :btnNew_tab_ko
    'Parameter  :
    'Returns    :
    'Summary    :中タブの新規ボタンが押された時の処理
    '           :
    'Date       :2006.10.10
    '----------------------------------------------------------------------------
    Private Sub btnNew_tab_ko(ByVal input_code As String)
        Dim sts As String
        Dim kind As Integer

        '入力されたコードに前ゼロを付加
        input_code = input_code.PadLeft(TASK_CODE_MAX, "0")

        ' The middle tier follows the same two-step flow as btnNew_tab_oya, using new_task_m_f,
        ' tm_buf_cnt and the middle-tier controls.
        kind = 1
        '同じコードがないかチェック
        sts = Dt_code_srch(input_code, kind)

        If sts = "ff" Then
            '同じコードがある
            error_disp(1)
            Exit Sub
        End If

        If new_task_m_f = 1 Then

            tm_buf_cnt = tm_buf_cnt + 1
            task_add_save(kind)

        Else
            new_task_m_f = 1
            txt_Koname.Select()
            txt_KoCode.Text = input_code

            '入力ボックスをクリアする
            tb_gamen_clr(kind)

            lblPosition.Text = "（新規）"
        End If

    End Sub
    '----------------------------------------------------------------------------
    'Name       :btnNew_tab_mago
    'Parameter  :
    'Returns    :
    'Summary    :小タブの新規ボタンが押された時の処理
    '           :
    'Date       :2006.10.10
    '----------------------------------------------------------------------------
    Private Sub btnNew_tab_mago(ByVal input_code As String)
        Dim sts As String
        Dim kind As Integer

        '入力されたコードに前ゼロを付加
        input_code = input_code.PadLeft(TASK_CODE_MAX, "0")

        ' The minor tier follows the same two-step flow, using new_task_l_f, tl_buf_cnt and the
        ' minor-tier controls.
        kind = 2
        '同じコードがないかチェック
        sts = Dt_code_srch(input_code, kind)

        If sts = "ff" Then
            '同じコードがある
            error_disp(1)
            Exit Sub
        End If

        If new_task_l_f = 1 Then

            tl_buf_cnt = tl_buf_cnt + 1
            task_add_save(kind)

        Else
            new_task_l_f = 1
            txtmago_name.Select()
            txtmago_code.Text = input_code

            '入力ボックスをクリアする
            tb_gamen_clr(kind)

            lblPosition.Text = "（新規）"
        End If
    End Sub
    '----------------------------------------------------------------------------
    'Name       :task_chg_chk
    'Parameter  :
    'Returns    :
    'Summary    :表示されているデータと画面データの比較チェック処理
    '           :
    'Date       :2006.10.10
    '----------------------------------------------------------------------------
    Private Function task_chg_chk(ByVal kind As Integer)

        '表示されているデータと画面データの比較し、
        '違いがあれば登録処理を行う
        Select Case kind
            ' The kind argument is the tab number, and each tier has its own compare-and-save
            ' routine. A kind outside 0 to 2 saves nothing, and no result is set for callers.
            Case 0
                Call tb1_chg_update()
            Case 1
                Call tb2_chg_update()
            Case 2
                Call tb3_chg_update()
        End Select


    End Function
    '----------------------------------------------------------------------------
    'Name       :tb1_chg_update
    'Parameter  :
    'Returns    :
    'Summary    :大ﾒﾆｭｰタブ変更チェック・更新処理
    '           :
    'Date       :2006.10.10
    '----------------------------------------------------------------------------
    Private Sub tb1_chg_update()

        ' cnt adds a different weight for each field that differs, but only whether it is zero
        ' matters. For example, a changed name and date give 3, and the record is written.
        Dim cnt As Integer
        Dim name_kb, sday_kb, colr_kb, flg_kb As String
        Dim M_flg_kb As String
        Dim intIdx As Integer
        Dim t_bln As Boolean
        Dim Ht_name, Ht_Sday As String
        Dim Hs_flg, Hs_M_flg As String
        Dim Hrgb2 As String
        Dim Hrgb1 As String
        Dim Hrgb0 As String
        Dim Ht_no As Integer
        '変更チェック
        '登録、修正の判でチェックするテーブルを決定
        cnt = 0

        ' In edit mode the record at the cursor is overwritten in place, so Ht_no is the current
        ' position.
        If new_task_f = 0 Then
            '登録済情報の修正
            If Dt_now_no = 0 Then
                Exit Sub
            End If

            intIdx = Dt_now_no - 1
            Ht_name = txtTaskName.Text
            name_kb = data_t(intIdx, 2)
            If Ht_name <> name_kb Then
                cnt = cnt + 1
            End If

            Ht_Sday = txtsday.Text
            sday_kb = data_t(intIdx, 3)
            If Ht_Sday <> sday_kb Then
                cnt = cnt + 2
            End If

            t_bln = CheckBox1.Checked
            ' The flag is built as the number 2 or 1 and, with Option Strict Off, stored as the
            ' string "2" or "1". An unchecked box compared with a stored "" or "0" therefore
            ' counts as a change, and the record is rewritten with 2.
            Hs_flg = 2
            If t_bln = True Then
                Hs_flg = 1
            End If
            flg_kb = data_t(intIdx, 7)
            If Hs_flg <> flg_kb Then
                cnt = cnt + 3
            End If

            t_bln = CheckBox3.Checked
            Hs_M_flg = 2
            If t_bln = True Then
                Hs_M_flg = 1
            End If
            M_flg_kb = data_t(intIdx, 10)
            If Hs_M_flg <> M_flg_kb Then
                cnt = cnt + 4
            End If


            ' The colour is compared through input_rgb, which get_crent_data loaded from this same
            ' row. Only a change made to input_rgb after loading counts as a difference.
            Hrgb2 = input_rgb(DEF_RED)
            colr_kb = data_t(intIdx, 4)
            If Hrgb2 <> colr_kb Then
                cnt = cnt + 5
            End If

            Hrgb1 = input_rgb(DEF_GREEN)
            colr_kb = data_t(intIdx, 5)
            If Hrgb1 <> colr_kb Then
                cnt = cnt + 6
            End If

            Hrgb0 = input_rgb(DEF_BULE)
            colr_kb = data_t(intIdx, 6)
            If Hrgb0 <> colr_kb Then
                cnt = cnt + 7
            End If

            Ht_no = Dt_now_no
        Else
            ' With no record shown in new mode, there is nothing to compare with, so cnt is forced
            ' to 1 and the entry is always written.
            If Dt_now_no = 0 Then
                cnt = cnt + 1
                Ht_name = txtTaskName.Text
                Ht_Sday = txtsday.Text

                t_bln = CheckBox1.Checked
                Hs_flg = 2
                If t_bln = True Then
                    Hs_flg = 1
                End If

                t_bln = CheckBox3.Checked
                Hs_M_flg = 2
                If t_bln = True Then
                    Hs_M_flg = 1
                End If

                Hrgb2 = input_rgb(DEF_RED)
                Hrgb1 = input_rgb(DEF_GREEN)
                Hrgb0 = input_rgb(DEF_BULE)
            Else
                ' In new mode with a record shown, the entry is compared with that record; its new
                ' code always differs, so the entry is written.
                intIdx = Dt_now_no - 1
                If TextBox1.Text <> data_t(intIdx, 1) Then cnt = cnt + 1
                Ht_name = txtTaskName.Text
                name_kb = data_t(intIdx, 2)
                If Ht_name <> name_kb Then
                    cnt = cnt + 1
                End If

                Ht_Sday = txtsday.Text
                sday_kb = data_t(intIdx, 3)
                If Ht_Sday <> sday_kb Then
                    cnt = cnt + 2
                End If

                t_bln = CheckBox1.Checked
                Hs_flg = 2
                If t_bln = True Then
                    Hs_flg = 1
                End If
                flg_kb = data_t(intIdx, 7)
                If Hs_flg <> flg_kb Then
                    cnt = cnt + 3
                End If

                t_bln = CheckBox3.Checked
                Hs_M_flg = 2
                If t_bln = True Then
                    Hs_M_flg = 1
                End If
                M_flg_kb = data_t(intIdx, 10)
                If Hs_M_flg <> M_flg_kb Then
                    cnt = cnt + 4
                End If


                Hrgb2 = input_rgb(DEF_RED)
                colr_kb = data_t(intIdx, 4)
                If Hrgb2 <> colr_kb Then
                    cnt = cnt + 5
                End If

                Hrgb1 = input_rgb(DEF_GREEN)
                colr_kb = data_t(intIdx, 5)
                If Hrgb1 <> colr_kb Then
                    cnt = cnt + 6
                End If

                Hrgb0 = input_rgb(DEF_BULE)
                colr_kb = data_t(intIdx, 6)
                If Hrgb0 <> colr_kb Then
                    cnt = cnt + 7
                End If

            End If
            ' In new mode the record is appended after the last one; e.g. with 10 records it is
            ' written as record 11, which the reload then counts as the last record.
            Ht_no = Dt_last_no + 1
        End If


        ' The file is opened in Random mode, with the record length taken from f_task. FileGet
        ' reads the target record first, so any members of f_task that are not assigned below keep
        ' their values from the file.
        If cnt <> 0 Then
            fileName = exfolder & TBL_task
            FileOpen(fileNo, fileName, OpenMode.Random, , , Len(f_task))

            FileGet(fileNo, f_task, Ht_no)
            ' The code comes from TextBox1 and is trimmed. This is the value btnNew_tab_oya put
            ' there in new mode, or the existing code in edit mode.
            f_task.task_code = Trim(TextBox1.Text)
            f_task.task_name = Ht_name
            f_task.task_Sday = Ht_Sday
            f_task.task_flag = Hs_flg
            f_task.task_red = Hrgb2
            f_task.task_green = Hrgb1
            f_task.task_bule = Hrgb0
            f_task.task_M_flag = Hs_M_flg

            FilePut(fileNo, f_task, Ht_no)
            FileClose(fileNo)

            ' Clearing new mode here means the next call compares against a record again instead
            ' of appending a second copy.
            new_task_f = 0

            '入力ボックスをクリアする
            Call tb1_data_clr()
            Call task_file_load()

            ' After the reload the cursor moves to the last record, not to the one that was
            ' edited. For example, saving record 3 of 10 then shows 10 / 10.
            Dt_now_no = Dt_task_cnt

            ' 現在データを取得
            Call get_crent_data()

            ' 情報ラベル設定
            Call SetLblPosition()

            '一覧表示
            List_View_hyj()
        End If

    End Sub
    '----------------------------------------------------------------------------
    'Name       :tb2_chg_update
    'Parameter  :
    'Returns    :
    'Summary    :中ﾒﾆｭｰタブ変更チェック・更新処理
    '           :
    'Date       :2006.10.10
    '----------------------------------------------------------------------------
    Private Sub tb2_chg_update()
        ' cnt works as in tb1_chg_update: it adds a weight for each changed field (name 1, flag
        ' 2), and only whether it is nonzero matters.
        Dim cnt As Integer
        Dim name_kb As String
        Dim s_flg As String
        Dim intIdx As Integer
        Dim t_bln As Boolean
        Dim com_name As String
        Dim Hs_flg As String
        Dim mno As Integer
        '変更チェック
        '登録、修正の判でチェックするテーブルを決定
        cnt = 0
        ' Edit mode compares only the name and flag. The middle-tier code itself is not compared,
        ' so a change typed into txt_KoCode alone is not saved.
        If new_task_m_f = 0 Then
            If Dm_now_no = 0 Then
                Exit Sub
            End If

            intIdx = Dm_now_no - 1
            com_name = txt_Koname.Text
            name_kb = data_m(intIdx, 3)
            If com_name <> name_kb Then
                cnt = cnt + 1
            End If

            t_bln = CheckBox4.Checked
            ' As in tb1_chg_update, an unchecked box is written as "2", so a stored "" or "0"
            ' counts as a change.
            Hs_flg = 2
            If t_bln = True Then
                Hs_flg = 1
            End If
            s_flg = data_m(intIdx, 4)
            If Hs_flg <> s_flg Then
                cnt = cnt + 2
            End If

            mno = Dm_now_no
        Else

            If Dm_now_no = 0 Then
                ' In new mode with no record shown, the entry is always written.
                cnt = cnt + 1
                com_name = txt_Koname.Text

                t_bln = CheckBox4.Checked
                Hs_flg = 2
                If t_bln = True Then
                    Hs_flg = 1
                End If

            Else
                intIdx = Dm_now_no - 1
                If txt_KoCode.Text <> data_m(intIdx, 2) Then cnt = cnt + 1
                com_name = txt_Koname.Text
                name_kb = data_m(intIdx, 3)
                If com_name <> name_kb Then
                    cnt = cnt + 1
                End If

                t_bln = CheckBox4.Checked
                Hs_flg = 2
                If t_bln = True Then
                    Hs_flg = 1
                End If
                s_flg = data_m(intIdx, 4)
                If Hs_flg <> s_flg Then
                    cnt = cnt + 2
                End If

            End If


            ' A new middle item is appended after the last one, as in tb1_chg_update.
            mno = Dm_last_no + 1
        End If


        If cnt <> 0 Then
            fileName = exfolder & TBL_task_m
            ' The file is opened in Random mode with the record length of f_task_M. The record is
            ' read before its code, name and flag are replaced, so its other members keep their
            ' values from the file.
            FileOpen(fileNo, fileName, OpenMode.Random, , , Len(f_task_M))

            FileGet(fileNo, f_task_M, mno)
            f_task_M.task_M_code = Trim(txt_KoCode.Text)
            f_task_M.task_M_name = com_name
            f_task_M.task_M_flag = Hs_flg

            FilePut(fileNo, f_task_M, mno)
            FileClose(fileNo)


            ' Leaving new mode before the reload means later navigation compares against the saved
            ' record instead of appending it again.
            new_task_m_f = 0

            '入力ボックスをクリアする
            Call tb2_data_clr()

            'ファイルロード
            Call tbl_ko_load()

            ' As with the top tier, the cursor moves to the last middle-tier record after a save.
            Dm_now_no = Dm_task_cnt

            ' 現在データを取得
            Call get_crent_data()

            ' 情報ラベル設定
            Call SetLblPosition()

            '一覧表示
            Call Listv_ko_hyj()

        End If

    End Sub

End Class
