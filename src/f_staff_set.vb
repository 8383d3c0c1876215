' Staff and group master maintenance: two tabs share one set of navigation, new and register
' buttons, and tab_control_no routes each click to staff (0) or groups (1). Each tab keeps a
' 1-based cursor into the rows of f_staff_buf or DB_Grup_buf, where 0 means no record.
' SetValueComponents or G_SetValueComponents copy that row onto the controls. Before navigating,
' adding, switching tabs or closing, staff_chg_chk or grup_chg_chk compares the controls with that
' row and rewrites or appends the record in the random-access file when they differ. The register
' button can instead queue rows in S_add_buf or G_add_buf and append them together.
Imports System.ComponentModel

Partial Public Class f_staff_set

    '------------------------------------------------------
    '　スタッフ／グループ設定画面
    '------------------------------------------------------

    Dim tab_control_no As Integer
    ''' <summary>
    ''' The cursor is 1-based: 0 means no staff record is shown, and the array row used is N_now_no
    ''' - 1.
    ''' </summary>
    Dim N_now_no As Integer   '現在表示レコード番号
    ''' <summary>
    ''' Same 1-based convention as N_now_no, for rows of DB_Grup_buf; navigation bounds it by
    ''' G_last_no.
    ''' </summary>
    Dim G_now_no As Integer   '現在表示レコード番号
    ''' <summary>
    ''' Set to 1 after a new staff code is accepted and before it is written. While it is 1,
    ''' staff_chg_chk appends a record instead of rewriting the shown one, and it returns to 0 after
    ''' writing.
    ''' </summary>
    Dim new_staff_f As Integer
    ''' <summary>
    ''' Group counterpart of new_staff_f; grup_chg_chk clears it after writing the new group.
    ''' </summary>
    Dim new_grup_f As Integer
    ''' <summary>
    ''' staff_add_save fills row S_buf_cnt - 1: column 1 is the code, 2 the name, 3 the sex, 4 the
    ''' group code and 6 the display flag. UpdateDatabase also writes column 5 to the file's
    ''' password field.
    ''' </summary>
    Dim S_add_buf(200, 8) As String  '新規スタッフ追加データバッファ
    ''' <summary>
    ''' Number of rows queued in S_add_buf. UpdateDatabase writes rows 0 to S_buf_cnt - 1, and
    ''' stf_data_clr resets it to 0.
    ''' </summary>
    Dim S_buf_cnt As Integer
    ''' <summary>
    ''' Column 1 is the group code, 2 the name and 3 the display flag; grup_add_save fills row
    ''' G_buf_cnt - 1.
    ''' </summary>
    Dim G_add_buf(200, 4) As String  '新規グループ追加データバッファ
    ''' <summary>
    ''' Number of rows queued in G_add_buf. UpdateDatabase_grup writes rows 0 to G_buf_cnt - 1.
    ''' </summary>
    Dim G_buf_cnt As Integer
    Dim S_chg_buf(200, 8) As String  '修正保存データバッファ(ステップ３)
    Dim S_chg_cnt As Integer
    Dim G_chg_buf(200, 4) As String  '修正保存データバッファ(ステップ３)
    Dim G_chg_cnt As Integer
    ''' <summary>
    ''' Becomes 1 the first time the group tab is selected; until then, selecting the staff tab does
    ''' not rebuild the combo or reload staff data.
    ''' </summary>
    Dim tab_init As Integer = 0

    '------------------------------------------------------
    '　フォームのロード
    '------------------------------------------------------
    Private Sub f_staff_set_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = titl_set_staff 'タイトル設定

        ToolTip_proc()      'ツールチップ設定

        ' Counters, flags and queues are reset before the files are checked and loaded, so the
        ' form opens with no pending new entry.
        stf_data_clr()      'スタッフ関連変数クリア
        grup_data_clr()     'グループ関連変数クリア
        file_umu_chk_staff() 'スタッフファイルのチェック
        file_umu_chk_grup()  'グループファイルのチェック

        staff_file_load()   'ファイル読み込み
        ' The cursor starts on the last staff record. When DB_staff_cnt is 0 it is 0, and
        ' SetValueComponents leaves the fields blank.
        N_now_no = DB_staff_cnt  'スタッフのカレントキーセット
        ' grup_cmb_set runs grup_file_load before the record and list display below, which look up
        ' group names in DB_Grup_buf through Gcode_Nsrch.
        grup_cmb_set()

        SetValueComponents()
        SetLblPosition()

        List_View_hyj()     'ListView表示
    End Sub

    'ツールチップ設定
    Private Sub ToolTip_proc()
        ' Each control gets its own ToolTip object with the same delays from TOOL_AUTO_D,
        ' TOOL_INIT_D and TOOL_RESH_D. Only the text differs from block to block.
        Dim ToolTip1 As New ToolTip()       'ツールチップオブジェクト

        With ToolTip1
            .Active = True
            .AutoPopDelay = TOOL_AUTO_D
            .InitialDelay = TOOL_INIT_D
            .ReshowDelay = TOOL_RESH_D
            .SetToolTip(Me.btnNew, "スタッフの新規登録を行います")
        End With

        Dim ToolTip2 As New ToolTip()
        With ToolTip2
            .Active = True
            .AutoPopDelay = TOOL_AUTO_D
            .InitialDelay = TOOL_INIT_D
            .ReshowDelay = TOOL_RESH_D
            .SetToolTip(Me.btnUpdate, "新規追加／修正データの登録を行います")
        End With

        Dim ToolTip3 As New ToolTip()
        With ToolTip3
            .Active = True
            .AutoPopDelay = TOOL_AUTO_D
            .InitialDelay = TOOL_INIT_D
            .ReshowDelay = TOOL_RESH_D
            .SetToolTip(Me.btnFirst, "登録データの最初のデータを表示します")
        End With

        Dim ToolTip4 As New ToolTip()
        With ToolTip4
            .Active = True
            .AutoPopDelay = TOOL_AUTO_D
            .InitialDelay = TOOL_INIT_D
            .ReshowDelay = TOOL_RESH_D
            .SetToolTip(Me.btnPrev, "一つ前の登録データを表示します")
        End With

        Dim ToolTip5 As New ToolTip()
        With ToolTip5
            .Active = True
            .AutoPopDelay = TOOL_AUTO_D
            .InitialDelay = TOOL_INIT_D
            .ReshowDelay = TOOL_RESH_D
            .SetToolTip(Me.btnNext, "一つ後ろの登録データを表示します")
        End With

        Dim ToolTip6 As New ToolTip()
        With ToolTip6
            .Active = True
            .AutoPopDelay = TOOL_AUTO_D
            .InitialDelay = TOOL_INIT_D
            .ReshowDelay = TOOL_RESH_D
            .SetToolTip(Me.btnLast, "登録データの最後のデータを表示します")
        End With

        Dim ToolTip7 As New ToolTip()
        With ToolTip7
            .Active = True
            .AutoPopDelay = TOOL_AUTO_D
            .InitialDelay = TOOL_INIT_D
            .ReshowDelay = TOOL_RESH_D
            .SetToolTip(Me.GroupBox2, "チェックするとメニュー画面の氏名選択リストから外されます")
        End With

        Dim ToolTip8 As New ToolTip()
        With ToolTip8
            .Active = True
            .AutoPopDelay = TOOL_AUTO_D
            .InitialDelay = TOOL_INIT_D
            .ReshowDelay = TOOL_RESH_D
            .SetToolTip(Me.GroupBox3, "チェックするとグループ選択リストから外されます")
        End With

        Dim ToolTip11 As New ToolTip()
        With ToolTip11
            .Active = True
            .AutoPopDelay = TOOL_AUTO_D
            .InitialDelay = TOOL_INIT_D
            .ReshowDelay = TOOL_RESH_D
            .SetToolTip(Me.Label1, "コードの入力は「新規追加」で行います")
        End With

        Dim ToolTip12 As New ToolTip()
        With ToolTip12
            .Active = True
            .AutoPopDelay = TOOL_AUTO_D
            .InitialDelay = TOOL_INIT_D
            .ReshowDelay = TOOL_RESH_D
            .SetToolTip(Me.Label2, "スタッフ名の入力を行います。" & vbCrLf & _
            "入力文字数は１５文字まで")
        End With

        Dim ToolTip13 As New ToolTip()
        With ToolTip13
            .Active = True
            .AutoPopDelay = TOOL_AUTO_D
            .InitialDelay = TOOL_INIT_D
            .ReshowDelay = TOOL_RESH_D
            .SetToolTip(Me.Label4, "所属するグループの選択を行います。")
        End With

        Dim ToolTip14 As New ToolTip()
        With ToolTip14
            .Active = True
            .AutoPopDelay = TOOL_AUTO_D
            .InitialDelay = TOOL_INIT_D
            .ReshowDelay = TOOL_RESH_D
            .SetToolTip(Me.Label3, "コードの入力は「新規追加」で行います")
        End With

        Dim ToolTip15 As New ToolTip()
        With ToolTip15
            .Active = True
            .AutoPopDelay = TOOL_AUTO_D
            .InitialDelay = TOOL_INIT_D
            .ReshowDelay = TOOL_RESH_D
            .SetToolTip(Me.Label6, "グループ名の入力を行います。" & vbCrLf & _
            "入力文字数は２０文字まで")
        End With

    End Sub
    '--------------------------------------------------------------------
    '　所属グループコンボボックスセット
    '--------------------------------------------------------------------
    Private Sub grup_cmb_set()
        ' Each call reloads the group data and puts the group cursor on the last group. Rebuilding
        ' the combo when returning to the staff tab therefore also resets G_now_no.
        grup_file_load()    'グループデータファイルロード
        G_now_no = DB_grup_cnt  'グループのカレントキーセット

        ComboBox1.Items.Clear()
        ' The blank first item lets a staff member have no group; taking the first five characters
        ' of an empty text then gives an empty group code.
        ComboBox1.Items.Add("")
        Dim idx As Integer
        For idx = 0 To DB_grup_cnt - 1
            Dim grup_code As String   '所属グループコード
            Dim grup_name As String   '所属グループ名
            Dim grup_flag As Integer  '1:非表示 2:表示
            grup_code = DB_Grup_buf(idx, 1)
            grup_name = DB_Grup_buf(idx, 2)
            grup_flag = Val(DB_Grup_buf(idx, 3))
            ' Only groups with flag 2 are offered. Flag 1, set through CheckBox2, is left out, and
            ' so is any other value, including a field that Val reads as 0.
            If grup_flag = 2 Then

                ' An item reads as the five-digit code, a full-width colon and the name, so the
                ' first five characters of the combo text give back the code that staff_add_save
                ' and staff_chg_chk store.
                ComboBox1.Items.Add(grup_code & "：" & grup_name)
            End If
        Next

    End Sub
    '--------------------------------------------------------------------
    '　先頭へボタンのクリック
    '--------------------------------------------------------------------
    Private Sub btnFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFirst.Click
        Select Case tab_control_no
            Case 0
                ' Pending edits on the shown record are saved before the cursor moves, so they are
                ' not lost when another record is displayed.
                staff_chg_chk()   'スタッフの修正があったら保存処理

                ' With records present the cursor goes to 1. With none it becomes 0, which makes
                ' SetValueComponents show empty fields.
                If N_last_no <> 0 Then
                    N_now_no = 1
                Else
                    N_now_no = 0
                End If
                SetValueComponents()
            Case 1
                grup_chg_chk()   'グループの修正があったら保存処理

                If G_last_no <> 0 Then
                    G_now_no = 1
                Else
                    G_now_no = 0
                End If
                G_SetValueComponents()
        End Select

        ' The label is refreshed for whichever tab is active, through the same tab_control_no
        ' test.
        SetLblPosition()
    End Sub
    '--------------------------------------------------------------------
    '　前へボタンのクリック
    '--------------------------------------------------------------------
    Private Sub btnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        Dim before_data As Integer
        Select Case tab_control_no
            Case 0

                staff_chg_chk()   'スタッフの修正があったら保存処理

                before_data = N_now_no   'カレントキーの移動
                N_now_no = N_now_no - 1
                ' The cursor never goes below 1; at the first record the click leaves it
                ' unchanged, and with no records it stays 0.
                If N_now_no > 0 Then
                    SetValueComponents()
                Else
                    N_now_no = before_data
                End If
            Case 1

                grup_chg_chk()   'グループの修正があったら保存処理

                before_data = G_now_no   'カレントキーの移動
                G_now_no = G_now_no - 1
                If G_now_no > 0 Then
                    G_SetValueComponents()
                Else
                    G_now_no = before_data
                End If
        End Select

        SetLblPosition()
    End Sub
    '--------------------------------------------------------------------
    '　次へボタンのクリック
    '--------------------------------------------------------------------
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Dim before_data As Integer
        Select Case tab_control_no
            Case 0
                staff_chg_chk()   'スタッフの修正があったら保存処理
                ' Stepping past N_last_no is undone, so Next does nothing at the last record. For
                ' example, at 10 of 10 the cursor becomes 11, fails the test and goes back to 10.
                before_data = N_now_no   'カレントキーの移動
                N_now_no = N_now_no + 1
                If N_now_no <= N_last_no Then
                    SetValueComponents()
                Else
                    N_now_no = before_data
                End If
            Case 1
                grup_chg_chk()   'グループの修正があったら保存処理
                before_data = G_now_no   'カレントキーの移動
                ' Same upper bound as the staff branch, using G_last_no.
                G_now_no = G_now_no + 1
                If G_now_no <= G_last_no Then
                    G_SetValueComponents()
                Else
                    G_now_no = before_data
                End If
        End Select
        SetLblPosition()
    End Sub
    '--------------------------------------------------------------------
    '　最後へボタンのクリック
    '--------------------------------------------------------------------
    Private Sub btnLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLast.Click
        Select Case tab_control_no
            Case 0
                staff_chg_chk()   'スタッフの修正があったら保存処理
                ' With no records N_last_no is 0, so the cursor becomes 0 and SetValueComponents
                ' clears the fields.
                N_now_no = N_last_no
                SetValueComponents()
            Case 1
                grup_chg_chk()   'グループの修正があったら保存処理
                G_now_no = G_last_no
                G_SetValueComponents()
        End Select
        SetLblPosition()
    End Sub

    '--------------------------------------------------------------------
    '　レコードポジションのセット
    '--------------------------------------------------------------------
    Private Sub SetLblPosition()
        Select Case tab_control_no
            Case 0
                ' Shows the cursor and the count, for example 3 / 10, or 0 / 0 when nothing is
                ' loaded.
                lblPosition.Text = N_now_no & " / " & N_last_no
            Case 1
                lblPosition.Text = G_now_no & " / " & G_last_no
        End Select
    End Sub
    '------------------------------------------------------
    '　各種項目表示
    '------------------------------------------------------
    'スタッフの場合
    Private Sub SetValueComponents()
        ' Fields are cleared first, so a cursor of 0 exits with a blank screen and nothing from
        ' the previous record remains.
        staff_gamen_clr()   'スタッフ関連画面クリア
        If N_now_no = 0 Then
            Exit Sub
        End If

        Dim ary_no As Integer
        ' The cursor is 1-based and the rows of f_staff_buf are 0-based, so record 1 is row 0.
        ary_no = N_now_no - 1

        Dim grup_name As String       'グループ
        Dim staff_flag As Integer     '表示状態

        TextBox1.Text = f_staff_buf(ary_no, 1)
        txtStaffName.Text = f_staff_buf(ary_no, 2)

        Dim grup_code As String
        grup_code = f_staff_buf(ary_no, 4)
        grup_name = Gcode_Nsrch(grup_code)
        ' The text is rebuilt from the stored code and the name from Gcode_Nsrch. It uses a
        ' half-width colon where grup_cmb_set's items use a full-width one, but later reads take
        ' only the first five characters.
        ComboBox1.Text = grup_code & ":" & grup_name

        ' Flag 1 means hidden and checks CheckBox1; any other value, such as 2, leaves it
        ' unchecked.
        staff_flag = Val(f_staff_buf(ary_no, 6))
        Select Case staff_flag
            Case 1
                CheckBox1.Checked = True
            Case Else
                CheckBox1.Checked = False
        End Select

        Dim staff_sex As Integer
        staff_sex = Val(f_staff_buf(ary_no, 3))
        ' Sex 1 or 2 selects a radio button. Any other value unchecks both, overriding the default
        ' that staff_gamen_clr set.
        Select Case staff_sex
            Case 1
                rdbStaffSex1.Checked = True
            Case 2
                rdbStaffSex2.Checked = True
            Case Else
                rdbStaffSex1.Checked = False
                rdbStaffSex2.Checked = False
        End Select
    End Sub
    '------------------------------------------------------
    '　新規追加ボタンのクリック
    '------------------------------------------------------
    Private Sub btnNew_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles btnNew.Click
        Select Case tab_control_no
            Case 0
                btnNew_tab_staff() 'スタッフの新規登録処理
            Case 1
                btnNew_tab_grup()  'グループの新規登録処理
        End Select
    End Sub

    'コード登録処理
    Private Sub btnNew_tab_staff()

        ' A pending edit or new entry is written before a new code is requested, so the screen can
        ' be reused for the new one.
        staff_chg_chk()   'スタッフの修正があったら保存処理

        Dim strn_input As String
Retry_1:
        strn_input = InputBox("スタッフコードを入力してください（半角数字5文字）" & vbCrLf & _
                              "                                         " & vbCrLf & _
                              "入力例                               　　" & vbCrLf & _
                              "「3」を入力すると「00003」として登録されます。" & vbCrLf & _
                              "「0」や半角数字以外を入力するとｴﾗｰとなります。", Msg_titl)
        ' InputBox returns an empty string both on Cancel and on OK with no text, and either one
        ' ends the registration.
        If strn_input = "" Then    'キャンセル
            MsgBox("新規登録を中止します", , Msg_titl)
            Exit Sub
        End If

        Dim ErrCode_1 As Integer

        ' Han_check returns 0 for one to five half-width digits that include a non-zero digit. Any
        ' other result shows its message and ends the registration rather than asking again.
        ErrCode_1 = Han_check(strn_input)

        If ErrCode_1 <> 0 Then
            Call staff_error_disp(ErrCode_1)
            Exit Sub
        End If

        If Len(strn_input) > 5 Then  '６桁目以降があったらこの処理へ
            GoTo Retry_1
        End If

        '数字を前ゼロの５桁にする
        Dim cmmt_code_set As String
        ' For example, 3 becomes 00003 and 120 becomes 00120, the five-character form that
        ' Ncode_srch compares as text.
        cmmt_code_set = strn_input.PadLeft(5, "0")

        Dim cmmt_code_srch As String
        ' Ncode_srch returns ff when the padded code already appears among the first N_last_no
        ' rows of f_staff_buf.
        cmmt_code_srch = Ncode_srch(cmmt_code_set) 'スタッフｺｰﾄﾞ重複チェック
        If cmmt_code_srch = "ff" Then
            MsgBox("スタッフコードが既存のレコードと重複しています", , Msg_titl)
            Exit Sub
        End If

        'コードをテキスト表示 
        If new_staff_f = 1 Then
            ' While an entry is still pending, the next slot of S_add_buf is opened and filled
            ' from the controls as they currently stand.
            S_buf_cnt = S_buf_cnt + 1   '設定データカウントアップ
            'スタッフの変更データをセーブ処理
            staff_add_save()
        Else
            ' On the first new entry, the flag makes the next staff_chg_chk append rather than
            ' rewrite. The code goes into TextBox1, which staff_gamen_clr does not touch, so it
            ' survives the clearing that follows.
            new_staff_f = 1
            txtStaffName.Select()
            TextBox1.Text = cmmt_code_set
            staff_gamen_clr()   'スタッフ関連画面クリア

        End If
    End Sub
    'グループ登録処理
    Private Sub btnNew_tab_grup()
        Dim cmmt_code_set As String
        Dim strn_input As String
        ' As on the staff tab, pending group edits or a pending new group are written before
        ' another code is requested.
        grup_chg_chk()   '新規データセーブ処理

Retry_1:
        strn_input = InputBox("グループコードを入力してください" & vbCrLf & _
        "(半角数字５文字) " & vbCrLf & _
        "                                         " & vbCrLf & _
        "入力例                               　　" & vbCrLf & _
        "「3」を入力すると「00003」として登録されます。" & vbCrLf & _
        "「0」や半角数字以外を入力するとｴﾗｰとなります。", Msg_titl)
        If strn_input = "" Then    'キャンセル
            MsgBox("新規登録を中止します", , Msg_titl)
            Exit Sub
        End If

        Dim ErrCode_1 As Integer
        ErrCode_1 = Han_check(strn_input)
        If ErrCode_1 <> 0 Then
            Call staff_error_disp(ErrCode_1)
            Exit Sub
        End If

        If Len(strn_input) > 5 Then  '６桁目以降があったらこの処理へ
            GoTo Retry_1
        End If

        '数字を前ゼロの５桁にする
        cmmt_code_set = strn_input.PadLeft(5, "0")

        'コード重複チェック
        Dim cmmt_code_srch As String
        ' Gcode_srch scans the first DB_grup_cnt rows of DB_Grup_buf for the padded code and
        ' returns ff on a match.
        cmmt_code_srch = Gcode_srch(cmmt_code_set)
        If cmmt_code_srch = "ff" Then
            MsgBox("グループコードが既存のレコードと重複しています", , Msg_titl)
            Exit Sub
        End If

        'コード登録処理
        If new_grup_f = 1 Then
            G_buf_cnt = G_buf_cnt + 1   '設定データカウントアップ
            'グループの変更データをセーブ処理
            grup_add_save()
        Else
            ' The flag switches grup_chg_chk to appending. TextBox2 keeps the new code because
            ' grup_gamen_clr only clears the name and the checkbox.
            new_grup_f = 1
            TextBox3.Select()
            TextBox2.Text = cmmt_code_set
            grup_gamen_clr()
        End If
    End Sub
    ''' <summary>
    ''' Scans the input character by character. err_no starts at 1 (all zeros), becomes 0 at the
    ''' first digit from 1 to 9, and becomes 3 and stops at the first character outside 0 to 9; more
    ''' than five characters returns 2 at once. Examples: 3 gives 0, 000 gives 1, 1a gives 3, 123456
    ''' gives 2.
    ''' </summary>
    Public Function Han_check(ByVal str_check As String) As Integer
        Dim i_no As Integer
        Dim len_cnt As Integer
        Dim str_data As String
        Dim err_no As Integer
        ' An input with no characters keeps 1, the zero-code error, because the loop body never
        ' runs.
        err_no = 1
        len_cnt = Len(str_check)

        If len_cnt > 5 Then
            err_no = 2
            Return err_no
        End If
        For i_no = 0 To len_cnt - 1
            str_data = Mid(str_check, i_no + 1, 1)
            ' The non-digit test comes first and leaves the loop, so a later digit cannot turn an
            ' error 3 back into 0. A zero after a non-zero digit keeps 0.
            If str_data < "0" Or str_data > "9" Then
                err_no = 3
                Exit For
            End If
            If str_data >= "1" And str_data <= "9" Then
                err_no = 0
            End If
        Next
        Return err_no  '値を返してプロシージャ終了
    End Function

    'エラー内容表示
    Private Sub staff_error_disp(ByVal err_no As Integer)
        ' Maps Han_check's codes to messages; 0 or any other value shows nothing.
        Select Case err_no
            Case 1
                MsgBox("０コードは登録できません", , Msg_titl)
            Case 2
                MsgBox("入力桁数がオーバーしています", , Msg_titl)
            Case 3
                MsgBox("半角数字以外は入力できません", , Msg_titl)
        End Select
    End Sub
    '------------------------------------------------------
    '　登録ボタンのクリック
    '------------------------------------------------------
    Private Sub btnUpdate_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles btnUpdate.Click
        'タブの選択状態から処理を分岐
        Select Case tab_control_no
            Case 0
                UpdateDatabase()
            Case 1
                UpdateDatabase_grup()
        End Select
    End Sub
    '------------------------------------------------------
    'スタッフ修正データがあれば登録
    '------------------------------------------------------
    Private Sub UpdateDatabase()

        ' With no pending new entry, the button only saves edits to the shown record through
        ' staff_chg_chk, without asking for confirmation.
        If new_staff_f = 1 Then
            ' When nothing has been queued yet, a slot is opened; the screen contents are queued
            ' into the last slot on every click, so edits made after answering No are kept.
            If S_buf_cnt = 0 Then
                S_buf_cnt = S_buf_cnt + 1   '設定データカウントアップ
            End If
            'スタッフの変更データをセーブ処理
            staff_add_save()
        Else
            'スタッフの変更データをセーブ処理
            staff_chg_chk()
            Exit Sub
        End If

        ' Answering Yes writes every queued row at once; answering No writes nothing and leaves
        ' the queue as it is.
        If MsgBox("これまでの修正内容を保存しますか？", _
                   MsgBoxStyle.YesNo, Msg_titl) = MsgBoxResult.Yes Then
            fileName = exfolder & TBL_staff

            ' Random mode with the length of f_staff as the record length, so a record number
            ' addresses one fixed-size record.
            FileOpen(fileNo, fileName, OpenMode.Random, _
                            OpenAccess.Default, OpenShare.Default, Len(f_staff))

            Dim chg_cnt As Integer
            Dim REC_MAX As Integer
            ' Integer division gives the number of whole records; for example, a 1000-byte file
            ' with 100-byte records gives 10.
            REC_MAX = LOF(fileNo) \ Len(f_staff)      'レコード数取得

            ' Queued rows are appended after the existing records: with REC_MAX at 10 and two rows
            ' queued, they become records 11 and 12.
            For chg_cnt = 0 To S_buf_cnt - 1
                f_staff.staff_code = S_add_buf(chg_cnt, 1)
                f_staff.staff_name = S_add_buf(chg_cnt, 2)
                f_staff.staff_sex = S_add_buf(chg_cnt, 3)
                f_staff.staff_grup = S_add_buf(chg_cnt, 4)
                ' staff_add_save does not fill column 5, so this field gets whatever stf_data_clr
                ' last stored there.
                f_staff.staff_pwd = S_add_buf(chg_cnt, 5)
                f_staff.staff_flag = S_add_buf(chg_cnt, 6)

                FilePut(fileNo, f_staff, REC_MAX + chg_cnt + 1)
            Next
            FileClose(fileNo)

            MsgBox("保存しました", , Msg_titl)

            ' Clearing resets the queue and new_staff_f before the reload. The cursor then moves
            ' to the last record, so the last appended row is shown.
            stf_data_clr()
            staff_file_load()  'ファイル読み込み
            N_now_no = DB_staff_cnt  'スタッフのカレントキーセット

            SetValueComponents()
            SetLblPosition()

            List_View_hyj()     'ListView表示
        End If
    End Sub
    '------------------------------------------------------
    'グループ修正データがあれば登録
    '------------------------------------------------------
    Private Sub UpdateDatabase_grup()
        ' Same flow as UpdateDatabase for groups: queue the screen when a new group is pending,
        ' otherwise save edits through grup_chg_chk and stop.
        If new_grup_f = 1 Then
            If G_buf_cnt = 0 Then
                G_buf_cnt = G_buf_cnt + 1   '設定データカウントアップ
            End If
            'グループの変更データをセーブ処理
            grup_add_save()
        Else
            'グループの変更データをセーブ処理
            grup_chg_chk()
            Exit Sub
        End If

        If MsgBox("これまでの修正内容を保存しますか？", _
                   MsgBoxStyle.YesNo, Msg_titl) = MsgBoxResult.Yes Then
            fileName = exfolder & TBL_grup

            FileOpen(fileNo, fileName, OpenMode.Random, _
               OpenAccess.Default, OpenShare.Default, Len(f_grup))

            Dim chg_cnt As Integer
            Dim REC_MAX As Integer
            ' Counts whole group records so the queued rows go after them, at REC_MAX + 1 onward.
            REC_MAX = LOF(fileNo) \ Len(f_grup)      'レコード数取得

            For chg_cnt = 0 To G_buf_cnt - 1
                f_grup.grup_code = G_add_buf(chg_cnt, 1)
                f_grup.grup_name = G_add_buf(chg_cnt, 2)
                f_grup.grup_flag = G_add_buf(chg_cnt, 3)
                FilePut(fileNo, f_grup, REC_MAX + chg_cnt + 1)
            Next
            FileClose(fileNo)

            MsgBox("保存しました", , Msg_titl)

            ' This refreshes only the group tab; the staff tab's combo is rebuilt when that tab is
            ' selected again.
            grup_data_clr()
            grup_file_load()  'ファイル読み込み
            G_now_no = DB_grup_cnt  'グループのカレントキーセット

            G_SetValueComponents()
            SetLblPosition()

            tab1_grup_View_hyj()
        End If
    End Sub

    '------------------------------------------------------
    'フォームのクロージング
    '------------------------------------------------------
    '閉じるボタンのチェック
    Private Sub frmStaff_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        'タブの選択状態から処理を分岐
        Select Case tab_control_no
            ' Only the active tab's pending edit is saved on closing; rows queued in S_add_buf or
            ' G_add_buf are not written here.
            Case 0
                staff_chg_chk()
            Case 1
                grup_chg_chk()
        End Select
    End Sub
    '------------------------------------------------------
    'スタッフ一覧表示処理
    '------------------------------------------------------
    Private Sub List_View_hyj()
        ' Clear removes the columns as well as the items, so the columns are added again on every
        ' refresh.
        ListView1.Clear()

        Dim grup_name As String       'グループ
        With ListView1
            .View = View.Details
            .Columns.Add("   ｺｰﾄﾞ", 60, HorizontalAlignment.Right)
            .Columns.Add("       スタッフ名", 130, HorizontalAlignment.Left)
            .Columns.Add("           グループ", 135, HorizontalAlignment.Left)
            .Columns.Add("性別", 40, HorizontalAlignment.Center)
            .Columns.Add("状態", 60, HorizontalAlignment.Center)
        End With

        Dim idx As Integer

        ' One row per staff record up to N_last_no. Because the list was just cleared, Items(idx)
        ' is the row added in this pass.
        For idx = 0 To N_last_no - 1
            Dim staff_code As String      'スタッフコード
            Dim staff_name As String      'スタッフ名
            Dim staff_sex As String       'スタッフ性別
            Dim grup_code As String       'グループ
            Dim sex_flag As String        '性別
            Dim staff_flag As String      '表示状態
            staff_code = f_staff_buf(idx, 1)
            staff_name = f_staff_buf(idx, 2)
            staff_sex = f_staff_buf(idx, 3)
            grup_code = f_staff_buf(idx, 4)
            staff_flag = f_staff_buf(idx, 6)


            ' The second argument of Items.Add is an image index, not a key.
            ListView1.Items.Add(staff_code, idx)
            ListView1.Items(idx).SubItems.Add(staff_name)

            ' The name comes from DB_Grup_buf; an unknown or empty group code gives an empty cell.
            grup_name = Gcode_Nsrch(grup_code)
            ListView1.Items(idx).SubItems.Add(grup_name)

            ' Any sex value other than 1 is shown as 女.
            If staff_sex = 1 Then
                sex_flag = "男"
            Else
                sex_flag = "女"
            End If
            ListView1.Items(idx).SubItems.Add(sex_flag)

            Dim N_flag As String
            ' Hidden staff (flag 1) are greyed across the whole row and marked 非表示. Other rows get
            ' an empty status cell, so each row has five cells.
            If staff_flag = 1 Then
                ListView1.Items(idx).UseItemStyleForSubItems = True  '行全体
                ListView1.Items(idx).ForeColor = Color.DarkGray
                ListView1.Items(idx).BackColor = Color.White

                N_flag = "非表示"
                ListView1.Items(idx).SubItems.Add(N_flag)
            Else
                N_flag = ""
                ListView1.Items(idx).SubItems.Add(N_flag)
            End If
        Next

    End Sub
    '------------------------------------------------------
    'タブコントロール選択処理
    '------------------------------------------------------
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, _
                  ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

        '選択されているインデックスを取得する
        Dim control_no As Integer

        control_no = TabControl1.SelectedIndex
        ' tab_control_no changes before the saves below, so the position label refreshed inside
        ' them already refers to the newly selected tab.
        tab_control_no = control_no
        Select Case control_no
            Case 0


                ' Leaving the group tab saves pending group edits. The combo is then rebuilt so
                ' that groups added or hidden there show up on the staff screen.
                grup_chg_chk()   'グループの修正があったら保存処理
                ' tab_init stays 0 until the group tab has been opened, so no reload happens here
                ' before that.
                If tab_init = 1 Then
                    grup_cmb_set()

                    staff_file_load()  'ファイル読み込み
                    N_now_no = DB_staff_cnt  'スタッフのカレントキーセット

                    SetValueComponents()
                    SetLblPosition()

                    List_View_hyj()     'ListView表示
                End If
            Case 1
                tab_init = 1
                ' Leaving the staff tab saves pending staff edits before the group screen is
                ' drawn.
                staff_chg_chk()  'スタッフの修正があったら保存処理
                tab1_grup_main()
        End Select
    End Sub
    'グループの場合
    Private Sub tab1_grup_main()
        ' Shows the group at G_now_no as last set by grup_cmb_set, navigation or a save.
        G_SetValueComponents()  'グループ関連
        SetLblPosition()

        tab1_grup_View_hyj()   'グループ用リストビューの表示
    End Sub
    Private Sub G_SetValueComponents()
        ' Clears first so a cursor of 0 leaves blank fields. Otherwise row G_now_no - 1 fills the
        ' code, the name and the hidden checkbox (flag 1).
        grup_gamen_clr() 'グループ関連画面クリア
        If G_now_no = 0 Then
            Exit Sub
        End If

        Dim ary_no As Integer
        ary_no = G_now_no - 1
        TextBox2.Text = DB_Grup_buf(ary_no, 1)
        TextBox3.Text = DB_Grup_buf(ary_no, 2)
        Dim grup_flag As Integer
        grup_flag = Val(DB_Grup_buf(ary_no, 3))
        Select Case grup_flag
            Case 1
                CheckBox2.Checked = True
            Case Else
                CheckBox2.Checked = False
        End Select

    End Sub
    'グループ用リストビューの初期処理
    Private Sub tab1_grup_View_hyj()
        ' Rebuilt from scratch like List_View_hyj; rows cover the first G_last_no groups, and
        ' hidden ones (flag 1) are greyed and marked 非表示.
        ListView2.Clear()
        With ListView2
            .View = View.Details
            .Columns.Add("   ｺｰﾄﾞ", 60, HorizontalAlignment.Left)
            .Columns.Add("                   グループ名", 240, HorizontalAlignment.Left)
            .Columns.Add("状態", 60, HorizontalAlignment.Center)
        End With

        Dim idx As Integer

        For idx = 0 To G_last_no - 1
            Dim grup_code As String      'グループコード
            Dim grup_name As String      'グループ名
            Dim grup_flag As String      '表示状態
            grup_code = DB_Grup_buf(idx, 1)
            grup_name = DB_Grup_buf(idx, 2)
            grup_flag = DB_Grup_buf(idx, 3)

            ListView2.Items.Add(grup_code, idx)
            ListView2.Items(idx).SubItems.Add(grup_name)
            Dim N_flag As String      '表示状態
            If grup_flag = 1 Then
                N_flag = "非表示"
            Else
                N_flag = ""
            End If
            ListView2.Items(idx).SubItems.Add(N_flag)

            If grup_flag = 1 Then
                ListView2.Items(idx).UseItemStyleForSubItems = True  '行全体
                ListView2.Items(idx).ForeColor = Color.DarkGray
                ListView2.Items(idx).BackColor = Color.White
            End If
        Next
    End Sub
    '--------------------------------------------------------------------
    '　グループ名の検索処理
    '--------------------------------------------------------------------
    'グループ名サーチ
    Private Function Gcode_Nsrch(ByVal srch_code As String) As String
        Dim idx As Integer
        Dim grup_code_rd As String
        Dim grup_name As String

        ' Returns the name of the first group whose code matches exactly, or an empty string when
        ' none does. Codes are compared as text, so 3 does not match 00003.
        Gcode_Nsrch = ""
        For idx = 0 To DB_grup_cnt - 1

            grup_code_rd = DB_Grup_buf(idx, 1)
            If grup_code_rd = srch_code Then
                grup_name = DB_Grup_buf(idx, 2)
                Gcode_Nsrch = grup_name
                Exit Function
            End If
        Next
    End Function
    'グループコードサーチ
    Private Function Gcode_srch(ByVal srch_code As String) As String
        Dim idx As Integer
        Dim grup_code_rd As String

        ' Only ff or an empty result is returned, and callers test for ff to detect a duplicate
        ' group code.
        Gcode_srch = ""
        For idx = 0 To DB_grup_cnt - 1

            grup_code_rd = DB_Grup_buf(idx, 1)

            If grup_code_rd = srch_code Then
                Gcode_srch = "ff"
                Exit Function
            End If
        Next
    End Function
    'スタッフサーチ
    Private Function Ncode_srch(ByVal srch_code As String) As String
        Dim idx As Integer
        Dim code_rd As String

        Ncode_srch = ""
        ' Searches the first N_last_no rows of f_staff_buf, the same range the navigation buttons
        ' use.
        For idx = 0 To N_last_no - 1

            code_rd = f_staff_buf(idx, 1)

            If code_rd = srch_code Then
                Ncode_srch = "ff"
                Exit Function
            End If
        Next
    End Function
    '------------------------------------------------------
    '　画面クリア
    '------------------------------------------------------
    'スタッフ関連画面クリア
    Private Sub staff_gamen_clr()
        ' TextBox1, the code, is left alone, which btnNew_tab_staff relies on; the sex defaults to
        ' the first radio button.
        txtStaffName.Text = ""
        ComboBox1.Text = ""
        CheckBox1.Checked = False
        rdbStaffSex1.Checked = True
        rdbStaffSex2.Checked = False

    End Sub
    'グループ関連画面クリア
    Private Sub grup_gamen_clr()
        ' TextBox2, the group code, is left as it is, so a newly entered code survives the
        ' clearing.
        TextBox3.Text = ""
        CheckBox2.Checked = False
    End Sub

    '------------------------------------------------------
    '　登録用変数クリア
    '------------------------------------------------------
    'スタッフ登録の場合
    Private Sub stf_data_clr()
        ' Resets the counts, the new-entry flag and the queue; the nested loops below empty
        ' S_add_buf before any new rows are queued.
        N_last_no = 0
        N_frst_no = 0
        new_staff_f = 0
        S_buf_cnt = 0
        ' 初期化
        Dim i_ck As Integer
        Dim j_ck As Integer
        For i_ck = 0 To 199
            For j_ck = 0 To 7
                S_add_buf(i_ck, j_ck) = ""
            Next
        Next
    End Sub
    'グループ登録の場合
    Private Sub grup_data_clr()
        ' Group counterpart of stf_data_clr, resetting G_last_no, G_frst_no, new_grup_f, G_buf_cnt
        ' and G_add_buf.
        G_last_no = 0
        G_frst_no = 0
        new_grup_f = 0
        G_buf_cnt = 0
        ' 初期化
        Dim i_ck As Integer
        Dim j_ck As Integer
        For i_ck = 0 To 199
            For j_ck = 0 To 3
                G_add_buf(i_ck, j_ck) = ""
            Next
        Next
    End Sub
    '--------------------------------------------------------------------
    '　登録用データをバッファにセット（スタッフ）
    '--------------------------------------------------------------------
    Private Sub staff_add_save()
        ' Fills row S_buf_cnt - 1, so callers must first raise S_buf_cnt to at least 1, as
        ' UpdateDatabase and btnNew_tab_staff do.
        S_add_buf(S_buf_cnt - 1, 1) = TextBox1.Text                '　社員コード
        S_add_buf(S_buf_cnt - 1, 2) = txtStaffName.Text               '　社員名
        Dim grup_spc As String               '所属グループスペース
        ' The group code is the first five characters of the combo text, for example 00003 from
        ' 00003：name; the blank item gives an empty code.
        grup_spc = Microsoft.VisualBasic.Left(ComboBox1.Text, 5)
        S_add_buf(S_buf_cnt - 1, 4) = grup_spc     '所属グループコード
        Dim staff_flag As String
        Dim staff_chk As Boolean
        staff_chk = CheckBox1.Checked
        ' The flag is 1 (hidden) when CheckBox1 is checked and 2 otherwise, stored as the text 1
        ' or 2.
        staff_flag = 2
        If staff_chk = True Then staff_flag = 1
        S_add_buf(S_buf_cnt - 1, 6) = staff_flag       '表示状態

        Dim staff_sex As String               'スタッフの性別
        Dim rdbStaffSex1_chk As Boolean       '性別1男ラジオスイッチCHK
        Dim rdbStaffSex2_chk As Boolean       '性別2女ラジオスイッチCHK
        rdbStaffSex1_chk = rdbStaffSex1.Checked
        rdbStaffSex2_chk = rdbStaffSex2.Checked

        ' Sex is 2 whenever the first radio button is unchecked, so having both unchecked also
        ' yields 2.
        staff_sex = 1
        If rdbStaffSex1_chk = False Then
            staff_sex = 2
        End If
        S_add_buf(S_buf_cnt - 1, 3) = staff_sex     'スタッフの性別
    End Sub
    '--------------------------------------------------------------------
    '　登録用データをバッファにセット（グループ）
    '--------------------------------------------------------------------
    Private Sub grup_add_save()
        ' Fills row G_buf_cnt - 1 with the code, name and flag, so G_buf_cnt must be at least 1
        ' when this runs.
        G_add_buf(G_buf_cnt - 1, 1) = TextBox2.Text    '　グループコード
        G_add_buf(G_buf_cnt - 1, 2) = TextBox3.Text    '　グループ名
        Dim grup_flag As String
        Dim grup_chk As Boolean

        grup_chk = CheckBox2.Checked
        ' Flag 1 when CheckBox2 is checked (hidden), else 2, the value grup_cmb_set offers in the
        ' staff combo.
        grup_flag = 1
        If grup_chk = False Then
            grup_flag = 2
        End If
        G_add_buf(G_buf_cnt - 1, 3) = grup_flag     'グループ表示状態フラグ
    End Sub
    '------------------------------------------------------
    'スタッフの修正をチェックしてあればセーブ処理
    '------------------------------------------------------
    Private Sub staff_chg_chk()
        Dim chg_cnt As Integer
        Dim i_no As Integer
        Dim staff_name As String      '社員名
        Dim staff_sex As String       'スタッフの性別（レコード）
        Dim staff_nm_set As String
        Dim pwd_set As String
        Dim grup_set As String
        Dim grup As String
        Dim N_chk As Boolean
        Dim staff_flag_set As String
        Dim staff_flag_rd As String
        Dim sex_man As String     '性別（男）
        Dim staff_sex_set As String
        Dim rec_now As Integer
        ' chg_cnt only has to be non-zero to trigger a write; the amounts 1, 3, 4 and 5 added per
        ' field are not used otherwise.
        chg_cnt = 0
        ' Normal mode compares the controls with the shown record and, on a change, rewrites that
        ' same record number.
        If new_staff_f = 0 Then    '通常チェック
            ' With no record shown there is nothing to compare, so nothing is saved.
            If N_now_no = 0 Then Exit Sub

            i_no = N_now_no - 1

            '氏名変更チェック
            staff_nm_set = Trim(txtStaffName.Text)
            ' Names are trimmed before comparing and writing, so added spaces alone do not count
            ' as a change.
            staff_name = f_staff_buf(i_no, 2)
            If staff_nm_set <> staff_name Then
                chg_cnt = chg_cnt + 1 '数量データに差分があればUPCNTアップ
            End If

            '所属グループ変更チェック
            pwd_set = ""  'パスワードは後で聞く

            ' The group code is taken as in staff_add_save, from the first five characters of the
            ' combo text.
            grup_set = Microsoft.VisualBasic.Left(ComboBox1.Text, 5)

            grup = f_staff_buf(i_no, 4)
            If grup_set <> grup Then
                chg_cnt = chg_cnt + 3 '数量データに差分があればUPCNTアップ
            End If

            '状態変更チェック
            N_chk = Me.CheckBox1.Checked
            staff_flag_set = 2
            If N_chk = True Then staff_flag_set = 1
            staff_flag_rd = f_staff_buf(i_no, 6)
            If staff_flag_set <> staff_flag_rd Then
                chg_cnt = chg_cnt + 4 '数量データに差分があればUPCNTアップ
            End If

            '性別変更チェック
            sex_man = rdbStaffSex1.Checked
            staff_sex_set = 1
            If sex_man = False Then
                staff_sex_set = 2
            End If
            staff_sex = f_staff_buf(i_no, 3)   'レコードの読み込み

            If staff_sex_set <> staff_sex Then
                chg_cnt = chg_cnt + 5 '数量データに差分があればUPCNTアップ
            End If
            ' The record number equals the cursor, because row i of f_staff_buf is treated as
            ' record i + 1 of the file.
            rec_now = N_now_no

        Else   '初回登録データの場合
            ' An empty list with a pending new entry always counts as a change, so the first staff
            ' member is written as record 1 (N_last_no + 1).
            If N_now_no = 0 Then    '初回データの場合
                chg_cnt = chg_cnt + 1
                '氏名
                staff_nm_set = Trim(txtStaffName.Text)

                '所属グループ
                pwd_set = ""  'パスワードは後で聞く
                grup_set = Microsoft.VisualBasic.Left(ComboBox1.Text, 5)
                '状態
                N_chk = Me.CheckBox1.Checked
                staff_flag_set = 2
                If N_chk = True Then staff_flag_set = 1
                '性別
                sex_man = rdbStaffSex1.Checked
                staff_sex_set = 1
                If sex_man = False Then
                    staff_sex_set = 2
                End If
            Else  '初回データ以降の場合
                ' With records present, the new entry is compared with the shown record only to
                ' decide whether to write; the data still go to a new record.
                i_no = N_now_no - 1

                ' The new code always differs from the shown record's, so the new entry is written.
                If Trim(TextBox1.Text) <> f_staff_buf(i_no, 1) Then chg_cnt = chg_cnt + 1

                '氏名変更チェック
                staff_nm_set = Trim(txtStaffName.Text)
                staff_name = f_staff_buf(i_no, 2)
                If staff_nm_set <> staff_name Then
                    chg_cnt = chg_cnt + 1 '数量データに差分があればUPCNTアップ
                End If

                '所属グループ変更チェック
                pwd_set = ""  'パスワードは後で聞く

                grup_set = Microsoft.VisualBasic.Left(ComboBox1.Text, 5)

                grup = f_staff_buf(i_no, 4)
                If grup_set <> grup Then
                    chg_cnt = chg_cnt + 3 '数量データに差分があればUPCNTアップ
                End If

                '状態変更チェック
                N_chk = Me.CheckBox1.Checked
                staff_flag_set = 2
                If N_chk = True Then staff_flag_set = 1
                staff_flag_rd = f_staff_buf(i_no, 6)
                If staff_flag_set <> staff_flag_rd Then
                    chg_cnt = chg_cnt + 4 '数量データに差分があればUPCNTアップ
                End If

                '性別変更チェック
                sex_man = rdbStaffSex1.Checked

                staff_sex_set = 1
                If sex_man = False Then
                    staff_sex_set = 2
                End If
                staff_sex = f_staff_buf(i_no, 3)   'レコードの読み込み

                If staff_sex_set <> staff_sex Then
                    chg_cnt = chg_cnt + 5 '数量データに差分があればUPCNTアップ
                End If

            End If

            ' New entries are appended: with 10 records loaded, the new one is written as record
            ' 11.
            rec_now = N_last_no + 1
        End If

        If chg_cnt <> 0 Then
            fileName = exfolder & TBL_staff

            FileOpen(fileNo, fileName, OpenMode.Random, _
                   OpenAccess.Default, OpenShare.Default, Len(f_staff))

            ' The record is read first, so any fields of f_staff not assigned below keep their
            ' stored values when it is written back.
            FileGet(fileNo, f_staff, rec_now) 'データ読み込み

            ' In both modes the code is taken from TextBox1; in normal mode it is rewritten but
            ' never compared.
            f_staff.staff_code = Trim(TextBox1.Text)      'スタッフコード
            f_staff.staff_name = staff_nm_set
            f_staff.staff_sex = staff_sex_set
            f_staff.staff_grup = spc_chk(grup_set)       '所属グループコード
            f_staff.staff_pwd = spc_chk(pwd_set)        'パスワード
            f_staff.staff_flag = staff_flag_set

            FilePut(fileNo, f_staff, rec_now) 'データ書込み
            FileClose(fileNo)

            ' After writing, new mode ends and the data are reloaded. N_now_no is not changed
            ' here, unlike G_now_no in grup_chg_chk.
            new_staff_f = 0
            staff_file_load()
            SetValueComponents()

            SetLblPosition()
            List_View_hyj()
        End If
    End Sub
    '------------------------------------------------------
    'グループの修正をチェックしてあればセーブ処理
    '------------------------------------------------------
    Private Sub grup_chg_chk()
        Dim g_idx As Integer
        Dim chg_cnt As Integer
        Dim g_name_set As String
        Dim g_name_db As String
        Dim grup_chk As Boolean
        Dim grup_flag_set As String
        Dim grup_flag As String
        Dim rec_now As Integer
        ' Same three cases as staff_chg_chk, but normal mode compares only the trimmed name and
        ' the hidden flag.
        chg_cnt = 0

        If new_grup_f = 0 Then    '通常チェック
            If G_now_no = 0 Then Exit Sub

            g_idx = G_now_no - 1   '配列のインデックスへ変換

            'グループ名
            g_name_set = Trim(TextBox3.Text)
            g_name_db = DB_Grup_buf(g_idx, 2)
            If g_name_set <> g_name_db Then
                chg_cnt = chg_cnt + 1
            End If

            '表示状態
            grup_chk = CheckBox2.Checked
            grup_flag_set = 2
            If grup_chk = True Then grup_flag_set = 1
            grup_flag = DB_Grup_buf(g_idx, 3)
            If grup_flag_set <> grup_flag Then
                chg_cnt = chg_cnt + 2
            End If
            ' As for staff, group record numbers are the cursor, so row i of DB_Grup_buf is record
            ' i + 1.
            rec_now = G_now_no
        Else   '初回登録データの場合
            ' An empty group list with a pending new group always writes, as record 1 (G_last_no +
            ' 1).
            If G_now_no = 0 Then    '初回データの場合
                chg_cnt = chg_cnt + 1
                'グループ名
                g_name_set = Trim(TextBox3.Text)
                '表示状態
                grup_chk = CheckBox2.Checked
                grup_flag_set = 2
                If grup_chk = True Then grup_flag_set = 1
            Else  '初回データ以降の場合
                g_idx = G_now_no - 1   '配列のインデックスへ変換

                ' The new code always differs from the shown group's, so the new group is written.
                If Trim(TextBox2.Text) <> DB_Grup_buf(g_idx, 1) Then chg_cnt = chg_cnt + 1

                'グループ名
                g_name_set = Trim(TextBox3.Text)
                g_name_db = DB_Grup_buf(g_idx, 2)
                If g_name_set <> g_name_db Then
                    chg_cnt = chg_cnt + 1
                End If

                '表示状態
                grup_chk = CheckBox2.Checked
                grup_flag_set = 2
                If grup_chk = True Then grup_flag_set = 1
                grup_flag = DB_Grup_buf(g_idx, 3)
                If grup_flag_set <> grup_flag Then
                    chg_cnt = chg_cnt + 2
                End If
            End If
            ' Any new group, whether or not the list was empty, is appended after the last loaded
            ' group.
            rec_now = G_last_no + 1
        End If

        If chg_cnt <> 0 Then

            fileName = exfolder & TBL_grup

            FileOpen(fileNo, fileName, OpenMode.Random, _
                         OpenAccess.Default, OpenShare.Default, Len(f_grup))

            ' Reading first keeps any fields of f_grup not assigned below when the record is
            ' written back.
            FileGet(fileNo, f_grup, rec_now) 'データ読み込み

            f_grup.grup_code = Trim(TextBox2.Text)    'グループコード
            f_grup.grup_name = g_name_set             'グループ名
            f_grup.grup_flag = grup_flag_set          'グループ状態

            FilePut(fileNo, f_grup, rec_now) 'データ書込み
            FileClose(fileNo)

            new_grup_f = 0
            grup_file_load() 'グループファイル読み込み
            ' After any group save the cursor jumps to the last group, so an earlier group that
            ' was just rewritten is no longer the one shown.
            G_now_no = DB_grup_cnt  'グループのカレントキーセット
            G_SetValueComponents()
            SetLblPosition()
            tab1_grup_View_hyj()    'リストビュー用処理
        End If
    End Sub
End Class
