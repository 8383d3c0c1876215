' Saves edits from the form's three editing tabs to their random-access record files and rebuilds
' each tab's list afterwards. btnUpdate_Click dispatches on tab_control_no, which
' TabControl1_SelectedIndexChanged keeps current. The per-tab routines either append buffered new
' entries after the last record or rewrite the shown record, then reload the table, move the
' current position to the last record and redraw the list. The middle-item add path needs a set
' order: btn_add_Click sets btn_add_ko_f, choosing a major item in cmb_Ko_oya sets save_oya_idex
' and fills add_data_t, and Update writes the ticked middle codes into that major record. Every
' file routine opens and closes its table through the shared fileNo and fileName itself.
Option Strict Off
Option Explicit On
Partial Public Class f_task_set
    Inherits System.Windows.Forms.Form

    ''初期処理設定用
    ''大項目保管用
    ''１データのマック数　３０
    ''中項目作成用のデータの開始部分の設定
    ''大項目のデータの終了部分の設定
    ''大項目のデータの終了部分の設定
    ''カレント位置を待避
    ''新規作成か確認用
    ''追加ボタンをクリックしたか確認用
    ''ListViewサイズ設定ー
    Const LT_VW_W As Integer = 420
    ''' <summary>
    ''' Width and height given to Listv_ko when Listv_ko_hyj shows it in place of ChkLB_ko.
    ''' </summary>
    Const LT_VW_H As Integer = 205
    ''TABコントロールの位置を保存

    ''' <summary>
    ''' Writes the small item being edited. A change of name causes a write, and so does a new entry,
    ''' whose code differs from the shown item's; a code-only edit is ignored while not in new mode.
    ''' </summary>
    Private Sub tb3_chg_update()
        Dim sct_idex As Integer
        Dim intIdx As Integer
        Dim chk_work As String
        Dim chg_string_work As String
        Dim cnt As Integer
        ' cnt counts the differences found; the record is written only when it ends above zero.
        cnt = 0
        ''小項目チェック 新規作成のチエック 
        If new_task_l_f = 0 Then
            ''新規でない場合
            ''まずはカレントインデックスをチェック
            If Dl_now_no = 0 Then
                '''新規作成していない場合は処理なし
                Exit Sub
            End If
            ' Dl_now_no is 1-based while data_l rows are 0-based: record 3 is row 2, whose column
            ' 3 holds the stored code and column 4 the stored name.
            intIdx = Dl_now_no - 1
            chk_work = txtmago_name.Text
            ''一旦旧データを入れる
            chg_string_work = data_l(intIdx, 4)
            '''更新かどうかのチエック
            If chk_work <> chg_string_work Then
                cnt = cnt + 1
            End If
            ' Outside new mode the shown record is rewritten in place, so its record number is the
            ' current position itself.
            sct_idex = Dl_now_no
        Else
            ''新規作成のチエック
            If Dl_now_no = 0 Then
                ' With no current record there is nothing to compare, so a new entry is always
                ' written, with blanks trimmed from both ends of its name.
                cnt = cnt + 1
                chk_work = Trim(txtmago_name.Text)
            Else
                ''更新かどうかのチエック
                intIdx = Dl_now_no - 1
                ' In new mode a typed code differing from the shown item's counts as a change,
                ' e.g. shown 00010 and typed 00011 gives cnt 1 even with an unchanged name.
                If txtmago_code.Text <> data_l(intIdx, 3) Then cnt = cnt + 1
                chk_work = txtmago_name.Text
                ''一旦旧データを入れる
                chg_string_work = data_l(intIdx, 4)
                '''更新かどうかのチエック
                If chk_work <> chg_string_work Then
                    cnt = cnt + 1
                End If
            End If
            ' In new mode the entry is appended after the last record. With no records it goes
            ' to record 1.
            sct_idex = Dl_last_no + 1
        End If
        ''更新データ確認
        If cnt <> 0 Then
            fileName = exfolder & TBL_task_l
            ' Record length comes from the f_task_L structure, so each record number maps to a
            ' fixed-size slot; FileGet loads the slot first so fields other than code and name
            ' keep what the file held.
            FileOpen(fileNo, fileName, OpenMode.Random, , , Len(f_task_L))
            FileGet(fileNo, f_task_L, sct_idex)
            f_task_L.task_L_code = Trim(txtmago_code.Text)
            f_task_L.task_L_name = chk_work
            FilePut(fileNo, f_task_L, sct_idex)
            FileClose(fileNo)
            ''小項目の更新フラグをクリア
            new_task_l_f = 0
            ' After the write the edit area is cleared and the small-item table reloaded, then the
            ' position moves to Dl_task_cnt, the last record, before the record label and list are
            ' redrawn.
            tb3_data_clr()
            tbl_mago_load()
            ''カレント位置を待避
            Dl_now_no = Dl_task_cnt
            get_crent_data()
            ''レコード位置設定
            SetLblPosition()
            '' List ViewでListです
            Listv_mago_hyj()
        End If
    End Sub
    ''' <summary>
    ''' Blanks the date box, paints the colour preview white and enables the colour button.
    ''' </summary>
    Private Sub new_textclr()
        btn_color.Enabled = True
        txtsday.Text = ""
        Label7.BackColor = Color.FromArgb(255, 255, 255)
    End Sub
    ''Handles btnUpdate.Click
    Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        ''データ更新処理
        Select Case tab_control_no
            ' Tab 0 edits major items; tabs 1 and 2 take the add path when btn_add_ko_f or
            ' btn_add_mago_f was set by btn_add_Click. Tab 3 has no case, and btn_Enabled disables
            ' Update there.
            Case 0
                tab1_UpdateDatabase()
            Case 1
                If btn_add_ko_f = 1 Then
                    add_task_ko_update()
                Else
                    tab2_UpdateDatabase()
                End If
            Case 2
                If btn_add_mago_f = 1 Then
                    add_task_mago_update()
                Else
                    tab3_UpdateDatabase()
                End If
        End Select
    End Sub
    ''' <summary>
    ''' In new mode the screen entry is buffered and, once confirmed, the whole buffer is appended
    ''' after the last record; otherwise tb1_chg_update handles the shown record.
    ''' </summary>
    Private Sub tab1_UpdateDatabase()
        Dim i As Integer
        ''tab1 内容更新
        ''新規作成か確認
        If new_task_f = 1 Then
            ' If nothing is buffered yet, a slot is opened; the entry on screen is buffered into
            ' the last slot on every Update, so edits made after answering No are kept.
            If t_buf_cnt = 0 Then
                t_buf_cnt = t_buf_cnt + 1
            End If
            task_add_save(tab_control_no)
            GoTo tab1_up1
        Else
            tb1_chg_update()
            Exit Sub
        End If
        ''内容を保存しますか？
tab1_up1:
        ' The Yes branch is empty: only Yes falls through to writing, and No returns with the
        ' buffer and the file untouched.
        If MsgBox("これまでの修正内容を保存しますか？", MsgBoxStyle.YesNo, Msg_titl) = vbYes Then
        Else
            Exit Sub
        End If
        ''大項目
        fileName = exfolder & TBL_task
        FileOpen(fileNo, fileName, OpenMode.Random, , , Len(f_task))
        ' k is the number of records already stored, so buffered rows go to records k+1 onward:
        ' with 12 records and t_buf_cnt 2 they are written to 13 and 14.
        Dim k As Integer = LOF(fileNo) \ Len(f_task)
        For i = 0 To t_buf_cnt - 1
            f_task = New tbl_allarex_task   ''最後に読み込んだレコードの内容を残さない
            ' Only buffer columns 1 to 7 and 10 feed the main fields; task_kind and task_year are
            ' not set, so appended records keep the new structure's defaults for them.
            f_task.task_code = t_add_buf(i, 1)
            f_task.task_name = t_add_buf(i, 2)
            f_task.task_Sday = t_add_buf(i, 3)
            f_task.task_red = t_add_buf(i, 4)
            f_task.task_green = t_add_buf(i, 5)
            f_task.task_bule = t_add_buf(i, 6)
            f_task.task_flag = t_add_buf(i, 7)
            f_task.task_M_flag = t_add_buf(i, 10)
            ' The twenty linked slots come from three runs of buffer columns: 13 starting at
            ' DEF_TNO_S, 3 at DEF_KNO_E and 4 at DEF_LNO_E.
            f_task.task_M_no1 = t_add_buf(i, DEF_TNO_S)
            f_task.task_M_no2 = t_add_buf(i, DEF_TNO_S + 1)
            f_task.task_M_no3 = t_add_buf(i, DEF_TNO_S + 2)
            f_task.task_M_no4 = t_add_buf(i, DEF_TNO_S + 3)
            f_task.task_M_no5 = t_add_buf(i, DEF_TNO_S + 4)
            f_task.task_M_no6 = t_add_buf(i, DEF_TNO_S + 5)
            f_task.task_M_no7 = t_add_buf(i, DEF_TNO_S + 6)
            f_task.task_M_no8 = t_add_buf(i, DEF_TNO_S + 7)
            f_task.task_M_no9 = t_add_buf(i, DEF_TNO_S + 8)
            f_task.task_M_no10 = t_add_buf(i, DEF_TNO_S + 9)
            f_task.task_M_no11 = t_add_buf(i, DEF_TNO_S + 10)
            f_task.task_M_no12 = t_add_buf(i, DEF_TNO_S + 11)
            f_task.task_M_no13 = t_add_buf(i, DEF_TNO_S + 12)
            '' d1-d14 d13-d19 d18-d20
            f_task.task_M_no14 = t_add_buf(i, DEF_KNO_E)
            f_task.task_M_no15 = t_add_buf(i, DEF_KNO_E + 1)
            f_task.task_M_no16 = t_add_buf(i, DEF_KNO_E + 2)
            f_task.task_M_no17 = t_add_buf(i, DEF_LNO_E)
            f_task.task_M_no18 = t_add_buf(i, DEF_LNO_E + 1)
            f_task.task_M_no19 = t_add_buf(i, DEF_LNO_E + 2)
            f_task.task_M_no20 = t_add_buf(i, DEF_LNO_E + 3)
            FilePut(fileNo, f_task, k + i + 1)
        Next
        ''ファイルクローズ処理
        FileClose(fileNo)
        ''保存しましたメッセージ
        MsgBox("保存しました", MsgBoxStyle.OkOnly, Msg_titl)
        ' After saving, the edit area is cleared and the table reloaded; the position becomes
        ' Dt_task_cnt, so the last record in the file is shown.
        tb1_data_clr()
        ''大項目データ読み込み
        task_file_load()
        ''カレント位置を待避
        Dt_now_no = Dt_task_cnt
        ''指定されたレコードの内容を編集エリアに表示
        get_crent_data()
        ''レコード位置設定
        SetLblPosition()
        ''List ViewでListです
        List_View_hyj()
    End Sub
    ''' <summary>
    ''' Middle-item counterpart of tab1_UpdateDatabase with the same order of steps, writing
    ''' TBL_task_m from tm_add_buf columns 2 to 4 (code, name, flag).
    ''' </summary>
    Private Sub tab2_UpdateDatabase()
        Dim i As Integer
        ''tab2 内容更新
        If new_task_m_f = 1 Then
            If tm_buf_cnt = 0 Then
                tm_buf_cnt = tm_buf_cnt + 1
            End If
            task_add_save(tab_control_no)
            GoTo tab2_up1
        Else
            tb2_chg_update()
            Exit Sub
        End If
        ''内容を保存しますか？
tab2_up1:
        If MsgBox("これまでの修正内容を保存しますか？", MsgBoxStyle.YesNo, Msg_titl) = vbYes Then
        Else
            Exit Sub
        End If
        ''中項目保存作業
        fileName = exfolder & TBL_task_m
        ' Same append rule as the major table: with k records stored, buffered rows go to records
        ' k+1 to k+tm_buf_cnt.
        FileOpen(fileNo, fileName, OpenMode.Random, , , Len(f_task_M))
        Dim k As Integer = LOF(fileNo) \ Len(f_task_M)
        For i = 0 To tm_buf_cnt - 1
            f_task_M = New tbl_allarex_task_M   ''最後に読み込んだレコードの内容を残さない
            f_task_M.task_M_code = tm_add_buf(i, 2)
            f_task_M.task_M_name = tm_add_buf(i, 3)
            f_task_M.task_M_flag = tm_add_buf(i, 4)
            FilePut(fileNo, f_task_M, k + i + 1)
        Next
        ''ファイルクローズ処理
        FileClose(fileNo)
        ''保存しましたメッセージ
        MsgBox("保存しました", MsgBoxStyle.OkOnly, Msg_titl)
        tb2_data_clr()
        ''中項目テーブルファイルを読み込む
        tbl_ko_load()
        ''カレント位置を待避
        Dm_now_no = Dm_task_cnt
        ''指定されたレコードの内容を編集エリアに表示
        get_crent_data()
        ''レコード位置設定
        SetLblPosition()
        ''List ViewでListです
        Listv_ko_hyj()
    End Sub
    ''' <summary>
    ''' Small-item counterpart of tab1_UpdateDatabase, writing TBL_task_l from tl_add_buf columns 3
    ''' and 4 (code and name).
    ''' </summary>
    Private Sub tab3_UpdateDatabase()
        Dim i As Integer
        ''tab3 内容更新
        If new_task_l_f = 1 Then
            If tl_buf_cnt = 0 Then
                tl_buf_cnt = tl_buf_cnt + 1
            End If
            task_add_save(tab_control_no)
            GoTo tab3_up1
        Else
            ' Outside new mode tb3_chg_update decides by itself whether anything changed and
            ' writes at most one record.
            tb3_chg_update()
            Exit Sub
        End If
        ''内容を保存しますか？
tab3_up1:
        If MsgBox("これまでの修正内容を保存しますか？", MsgBoxStyle.YesNo, Msg_titl) = vbYes Then
        Else
            Exit Sub
        End If
        ''小項目保存作業
        fileName = exfolder & TBL_task_l
        FileOpen(fileNo, fileName, OpenMode.Random, , , Len(f_task_L))
        ' Buffered small items are appended from record k+1, where k is the current record count.
        Dim k As Integer = LOF(fileNo) \ Len(f_task_L)
        For i = 0 To tl_buf_cnt - 1
            f_task_L = New tbl_allarex_task_L   ''最後に読み込んだレコードの内容を残さない
            f_task_L.task_L_code = tl_add_buf(i, 3)
            f_task_L.task_L_name = tl_add_buf(i, 4)
            FilePut(fileNo, f_task_L, k + i + 1)
        Next
        ''ファイルクローズ処理
        FileClose(fileNo)
        ''保存しましたメッセージ
        MsgBox("保存しました", MsgBoxStyle.OkOnly, Msg_titl)
        tb3_data_clr()
        ''小項目テーブルファイルを読み込む
        tbl_mago_load()
        ''カレント位置を待避
        Dl_now_no = Dl_task_cnt
        ''指定されたレコードの内容を編集エリアに表示
        get_crent_data()
        ''レコード位置設定
        SetLblPosition()
        ''List ViewでListです
        Listv_mago_hyj()
    End Sub
    ''' <summary>
    ''' Rebuilds Listv_oya from data_t. Clear drops columns as well as items, so the five headers
    ''' are added again on every call.
    ''' </summary>
    Private Sub List_View_hyj()
        '' ListViewオブジェクト設定(表示)用
        Dim Lv As ListView
        Dim j As Integer
        '' ListViewが表示されていれば一旦消去
        Me.Listv_oya.Clear()
        Dim face_col As System.Drawing.Color
        ''表示設定用 色変換
        Dim setu_red, setu_green, setu_bule As Integer
        ''表示設定用 状態設定
        Dim setu_chk, setu_chk_flg As Integer
        ''表示設定用 状態表示
        Dim setu_chk_disp As String
        '' list_view用
        Dim oya_cd, oya_name, kou_sday As String
        '' List Viewを設定します。初期設定です
        Lv = Me.Listv_oya
        Lv.View = View.Details                              '標準にする
        '' ヘッダー設定
        Lv.Columns.Add("大項目ｺｰﾄﾞ", 75, HorizontalAlignment.Right)
        Lv.Columns.Add("        大項目名", 140, HorizontalAlignment.Left)
        Lv.Columns.Add("    登録日", 80, HorizontalAlignment.Left)
        Lv.Columns.Add("連結", 40, HorizontalAlignment.Center)
        Lv.Columns.Add(" 状態 ", 60, HorizontalAlignment.Center)
        Lv = Nothing
        ''データがなければListViewは表示しません
        If Dt_now_no = 0 Then
            Exit Sub
        End If
        ''ListViewにレコードを追加
        For j = 0 To Dt_last_no - 1
            oya_cd = data_t(j, 1) '大項目ｺｰﾄﾞ
            oya_name = data_t(j, 2)    '大項目名
            setu_red = Val(data_t(j, 4)) '色設定(RED)
            setu_green = Val(data_t(j, 5)) '色設定(green)
            setu_bule = Val(data_t(j, 6)) '色設定(bule)
            setu_chk = Val(data_t(j, 7))   '状態設定
            setu_chk_disp = data_t(j, 8)
            setu_chk_flg = Val(data_t(j, 10))
            kou_sday = data_t(j, 3)
            ' The list was just cleared, so the item added for row j is Items(j); the second
            ' argument is the image index.
            Listv_oya.Items.Add(oya_cd, j)
            Listv_oya.Items(j).SubItems.Add(oya_name)
            Listv_oya.Items(j).SubItems.Add(kou_sday)
            ' Column 10 value 1 shows あり in the 連結 column, any other value 無.
            If setu_chk_flg = 1 Then
                Listv_oya.Items(j).SubItems.Add("あり")
            Else
                Listv_oya.Items(j).SubItems.Add("無")
            End If
            ''表示する色の設定をする
            If setu_chk = 1 Then
                Listv_oya.Items(j).SubItems.Add("非表示")
                ''ListView項目の色を設定する
                Listv_oya.Items(j).UseItemStyleForSubItems = True
                Listv_oya.Items(j).ForeColor = Color.DarkGray
                Listv_oya.Items(j).BackColor = Color.White
            Else
                ' Color.FromArgb accepts only 0 to 255 per part, so a stored colour outside that
                ' range raises an exception here.
                face_col = Color.FromArgb(setu_red, setu_green, setu_bule)
                Listv_oya.Items(j).BackColor = face_col
                ''フォントの文字色を設定する
                If setu_red < 150 Then
                    If setu_green < 150 Then
                        If setu_bule < 180 Then
                            Listv_oya.Items(j).ForeColor = Color.White
                        Else
                            Listv_oya.Items(j).ForeColor = Color.Black
                        End If
                    Else
                        If setu_bule > 150 Then
                            Listv_oya.Items(j).ForeColor = Color.Black
                        Else
                            Listv_oya.Items(j).ForeColor = Color.Black
                        End If
                    End If
                Else
                    If setu_green < 150 Then
                        If setu_bule < 180 Then
                            Listv_oya.Items(j).ForeColor = Color.White
                        Else
                            Listv_oya.Items(j).ForeColor = Color.Black
                        End If
                    Else
                        If setu_bule < 180 Then
                            Listv_oya.Items(j).ForeColor = Color.Black
                        Else
                            Listv_oya.Items(j).ForeColor = Color.Black
                        End If
                    End If
                End If
            End If
        Next
    End Sub
    ''Handles btn_add.Click
    Private Sub btn_add_Click(sender As Object, e As EventArgs) Handles btn_add.Click
        ''追加ボタンを押下
        Select Case tab_control_no
            ' The flags set here are what btnUpdate_Click tests to take the add path; btn_Enabled
            ' clears them. Tab 0 has no case, and btn_Enabled disables btn_add there.
            Case 1
                btn_add_ko_f = 1
                btn_ko_chk(1)
            Case 2
                btn_add_mago_f = 1
                btn_mago_chk(1)
                '''小項目を登録する場合は中項目データを持つ必要があります
                tbl_ko_load()
                ' cmb_mago_oya runs after tbl_ko_load, so it sees freshly loaded middle-item data.
                cmb_mago_oya()
        End Select
    End Sub
    ''Handles TabControl1.SelectedIndexChanged
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ''TAB位置情報（0～）
        Dim c As Integer

        ''タブコントロールによる処理分岐
        c = TabControl1.SelectedIndex
        ' tab_control_no takes the new tab at once while tab_control_bk still names the tab being
        ' left, so task_chg_chk checks the previous tab's edits before the new tab is set up; each
        ' editing case then stores the new tab in tab_control_bk.
        tab_control_no = c
        Select Case c
            ''　データ編集 大項目
            Case 0
                ''データに変更がある場合は保存するを選択する
                task_chg_chk(tab_control_bk)
                ''処理の選択
                btn_Enabled()
                ''データの修正は初回実行済か？
                If tab_init = 1 Then
                    ''初期設定処理実行済
                    ''大項目処理を実行する
                    tab_oya_main()
                End If
                ''TABコントロールの位置を保存
                tab_control_bk = tab_control_no
                ''　データ編集中項目
            Case 1
                ''メッセージ変更
                Label10.Text = "追加ボタンを押下すると大項目名の選択が行えます"
                ''更新チェック
                task_chg_chk(tab_control_bk)
                btn_Enabled()
                ''初期設定完了フラグ
                tab_init = 1
                btn_ko_chk(0)
                tab_ko_main()
                tab_control_bk = tab_control_no
                ''　データ編集小項目
            Case 2
                ''メッセージ変更
                Label6.Text = "追加ボタンを押下すると大項目名、中項目名の選択が行えます"
                ''更新チェック
                task_chg_chk(tab_control_bk)
                ' tab_init set by tabs 1, 2 or 3 makes later visits to tab 0 reload it through
                ' tab_oya_main; before that, selecting tab 0 skips the reload.
                tab_init = 1
                btn_mago_chk(0)
                tab_mago_main()
                tab_control_bk = tab_control_no
                ''　データ参照 TreeView
            Case 3
                ''初期処理実行フラグON
                tab_init = 1
                ' Tab 3 neither runs task_chg_chk nor changes tab_control_bk, so the next editing
                ' tab checks the tab that was open before tab 3.
                btn_Enabled()
                ''テーブル全項目読み込み
                all_task_load()
                ''TV表示
                treeView_disp()
        End Select
    End Sub
    ''' <summary>
    ''' Every call clears both add flags, cancelling a pending add; buttons change only for tab 0
    ''' (navigation and Update on, Add off) and tab 3 (all off), and keep their state for other
    ''' tabs.
    ''' </summary>
    Private Sub btn_Enabled()
        btn_add_mago_f = 0
        btn_add_ko_f = 0
        Select Case tab_control_no
            Case 0
                btnNew.Enabled = True
                btnFirst.Enabled = True
                btnPrev.Enabled = True
                btnNext.Enabled = True
                btnLast.Enabled = True
                btnUpdate.Enabled = True
                lblPosition.Text = ""
                lblPosition.Enabled = True
                btn_add.Enabled = False
                GroupBox2.Enabled = False
            Case 3
                btnNew.Enabled = False
                btnFirst.Enabled = False
                btnPrev.Enabled = False
                btnNext.Enabled = False
                btnLast.Enabled = False
                btnUpdate.Enabled = False
                lblPosition.Text = ""
                lblPosition.Enabled = False
                btn_add.Enabled = False
                GroupBox2.Enabled = False
        End Select

    End Sub
    ''大項目処理
    Private Sub tab_oya_main()
        ''データはすでに読み込まれている　タブ変更により表れあとも
        ''必要です
        task_file_load()
        ''カレント位置を待避
        Dt_now_no = Dt_task_cnt
        ''参照用にデータ部分を作成する
        data_t_cnt = Dt_task_cnt
        ''データがなければListViewは表示しません
        If Dt_now_no = 0 Then
            ' With an empty table only the header row is drawn and the edit area is left as it
            ' was.
            List_View_hyj()
            Exit Sub
        End If
        ''指定されたレコードの内容を編集エリアに表示
        get_crent_data()
        ''レコード位置設定
        SetLblPosition()
        ' ListViewでListです
        List_View_hyj()
    End Sub
    ''' <summary>
    ''' Clears the form, refills the major-item combo and reloads the middle table; Dm_now_no is set
    ''' to the record count before get_crent_data so the last record is shown.
    ''' </summary>
    Private Sub tab_ko_main()
        ''フォームをクリア
        tab_ko_frmclr()
        ''コンボボックスを大項目名で設定する
        cmb_task_ko()
        ''中項目データを作成する
        tbl_ko_load()
        ''カレント位置を待避
        Dm_now_no = Dm_task_cnt
        ''指定されたレコードの内容をフォームに表示
        get_crent_data()
        ''List ViewでList表示
        Listv_ko_hyj()
        ''最終レコード位置を再設定
        SetLblPosition()

    End Sub
    ''' <summary>
    ''' Only major items whose column 10 is 1 are offered; each entry is the code, a full-width
    ''' colon and the name, which cmb_Ko_oya_SelectedIndexChanged later splits by position.
    ''' </summary>
    Private Sub cmb_task_ko()
        '''これは中項目データの大項目名コンボボックス
        '''中項目はすべてのデータを表示する
        Dim i As Integer
        Dim code_w, name_w As String
        Dim Chk_work_n As Integer

        cmb_Ko_oya.Items.Clear()
        For i = 0 To Dt_task_cnt - 1
            Chk_work_n = Val(f_task_buf(i, 10))
            code_w = f_task_buf(i, 1)
            name_w = f_task_buf(i, 2)
            If Chk_work_n = 1 Then
                cmb_Ko_oya.Items.Add(code_w & "：" & name_w)
            End If
        Next
    End Sub
    Private Sub tab_ko_frmclr()
        cmb_Ko_oya.Text = ""
        txt_KoCode.Text = ""
        txt_Koname.Text = ""
        lblPosition.Text = "--"
        CheckBox4.Checked = False
    End Sub
    ''Listビュー用
    ''Handles cmb_Ko_oya.SelectedIndexChanged
    Private Sub cmb_Ko_oya_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Ko_oya.SelectedIndexChanged
        Dim wkl As Integer
        Dim save_oya As String
        Dim w_p_work_code As String
        Dim w_p_work_name As String
        ' The entry is split by fixed positions, taking a 5-character code and one separator:
        ' "A0001：Foo" (9 characters) gives code A0001 and name Right(..., 3) = Foo. Text shorter
        ' than 6 characters makes the length negative, which Right rejects with an exception.
        save_oya = Trim(CStr(cmb_Ko_oya.SelectedItem))
        ''大項目内容を分解する
        wkl = Len(save_oya)
        w_p_work_code = Microsoft.VisualBasic.Left(save_oya, 5)
        w_p_work_name = Microsoft.VisualBasic.Right(save_oya, wkl - 6)
        save_oya_code = w_p_work_code
        save_oya_name = w_p_work_name
        ''レコード位置を検索取得
        save_oya_idex = slct_rcd_no_get(save_oya_code, 0)
        add_task_ko(w_p_work_code)
        ChkLB_ko_hyj()
    End Sub

    ''' <summary>
    ''' The array has sect_cnt+1 rows and 31 columns because VB bounds are upper limits, so row 0
    ''' exists even when sect_cnt is 0; each row gets the slot columns listed in def_tbl_t, all
    ''' taken from f_task_buf row Dt_task_sect_rcdno.
    ''' </summary>
    Private Sub add_task_ko(ByVal code As String)
        Dim i As Integer
        Dim sect_cnt As Integer
        sect_cnt = file_sect_cnt_get(code, 2, 1)
        data_t_cnt = sect_cnt
        ''データバッファ作成
        add_data_t = New String(sect_cnt, 30) {}
        ''データをバッファへコピー
        Dim item_no As Integer
        For i = 0 To sect_cnt - 1
            For item_no = DEF_TNO_S To DEF_TNO_E
                add_data_t(i, CInt(def_tbl_t(item_no))) = f_task_buf(Dt_task_sect_rcdno, CInt(def_tbl_t(item_no)))
            Next
        Next
    End Sub
    ''' <summary>
    ''' Writes the ticked middle codes into the linked slots of the major record chosen in
    ''' cmb_Ko_oya and returns how many were ticked, whether or not the user confirms.
    ''' </summary>
    Private Function add_task_ko_update() As Integer
        ''画面からではなくチェックしたデータをｆ_taskへ追記
        ''チェックデータを保存
        Dim v_cnt As Integer
        Dim chkdata As Integer
        v_cnt = ChkLB_ko.CheckedItems.Count
        Dim chk_data_wk, chk_work, chk_work_tbl As String
        Dim chk_data(v_cnt) As String
        ' The check list position is used directly as a row number of data_m when the slots are
        ' filled below.
        For chkdata = 0 To v_cnt - 1
            ''チェックの状態を確認する
            Dim Index As Integer = ChkLB_ko.CheckedIndices(chkdata)
            chk_data(chkdata) = CStr(Index)
        Next
        ''チエックデータからコピー
        Dim v_pl As Integer
        v_pl = 0
        ' Slots are filled in order from the ticked items, then blanked: with positions 0 and 4
        ' ticked, the first slot gets data_m(0, 2), the second data_m(4, 2) and every later slot
        ' an empty string; with none ticked all slots are emptied.
        For chkdata = DEF_TNO_S To DEF_TNO_E
            chk_work_tbl = def_tbl_t(chkdata)
            If v_cnt = 0 Then
                add_data_t(0, CInt(chk_work_tbl)) = ""
            ElseIf v_pl <= v_cnt - 1 Then
                chk_data_wk = chk_data(v_pl)
                chk_work = data_m(CInt(chk_data_wk), 2)
                add_data_t(0, CInt(chk_work_tbl)) = chk_work
            Else
                add_data_t(0, CInt(chk_work_tbl)) = ""
            End If
            v_pl = v_pl + 1
        Next
        ''保存するデータの確認
        ''中項目を更新しますか？
        If MsgBox("内容を保存しますか？", MsgBoxStyle.YesNo, Msg_titl) = vbNo Then
            Return v_cnt
        End If
        fileName = exfolder & TBL_task
        FileOpen(fileNo, fileName, OpenMode.Random, , , Len(f_task))
        ' The stored record is read first, then every field is overwritten from f_task_buf row
        ' save_oya_idex and add_data_t row 0, so only the linked slots differ from the loaded
        ' buffer.
        FileGet(fileNo, f_task, save_oya_idex + 1)
        ''データ更新処理
        ''レコード番号をセット　中項目は大項目にくっつけるため大項目レコードの数値になります
        Dim re_no_w As Integer
        re_no_w = save_oya_idex
        f_task.rcd_no = f_task_buf(re_no_w, 0)
        f_task.task_code = f_task_buf(re_no_w, 1)
        f_task.task_name = f_task_buf(re_no_w, 2)
        f_task.task_Sday = f_task_buf(re_no_w, 3)
        f_task.task_red = f_task_buf(re_no_w, 4)
        f_task.task_green = f_task_buf(re_no_w, 5)
        f_task.task_bule = f_task_buf(re_no_w, 6)
        f_task.task_flag = f_task_buf(re_no_w, 7)
        f_task.task_kind = f_task_buf(re_no_w, 8)
        f_task.task_year = f_task_buf(re_no_w, 9)
        f_task.task_M_flag = f_task_buf(re_no_w, 10)
        f_task.task_M_no1 = add_data_t(0, DEF_TNO_S)
        f_task.task_M_no2 = add_data_t(0, DEF_TNO_S + 1)
        f_task.task_M_no3 = add_data_t(0, DEF_TNO_S + 2)
        f_task.task_M_no4 = add_data_t(0, DEF_TNO_S + 3)
        f_task.task_M_no5 = add_data_t(0, DEF_TNO_S + 4)
        f_task.task_M_no6 = add_data_t(0, DEF_TNO_S + 5)
        f_task.task_M_no7 = add_data_t(0, DEF_TNO_S + 6)
        f_task.task_M_no8 = add_data_t(0, DEF_TNO_S + 7)
        f_task.task_M_no9 = add_data_t(0, DEF_TNO_S + 8)
        f_task.task_M_no10 = add_data_t(0, DEF_TNO_S + 9)
        f_task.task_M_no11 = add_data_t(0, DEF_TNO_S + 10)
        f_task.task_M_no12 = add_data_t(0, DEF_TNO_S + 11)
        f_task.task_M_no13 = add_data_t(0, DEF_TNO_S + 12)
        '' d1-d14 d13-d19 d18-d20
        f_task.task_M_no14 = add_data_t(0, DEF_KNO_E)
        f_task.task_M_no15 = add_data_t(0, DEF_KNO_E + 1)
        f_task.task_M_no16 = add_data_t(0, DEF_KNO_E + 2)
        f_task.task_M_no17 = add_data_t(0, DEF_LNO_E)
        f_task.task_M_no18 = add_data_t(0, DEF_LNO_E + 1)
        f_task.task_M_no19 = add_data_t(0, DEF_LNO_E + 2)
        f_task.task_M_no20 = add_data_t(0, DEF_LNO_E + 3)
        FilePut(fileNo, f_task, save_oya_idex + 1)
        ''ファイルクローズ処理
        FileClose(fileNo)
        ' Reloading after the write keeps f_task_buf in step with the file.
        task_file_load()

        ''保存しましたメッセージ
        MsgBox("保存しました", MsgBoxStyle.OkOnly, Msg_titl)

        Return v_cnt
    End Function

    ''中項目テーブル読込
    Private Function tbl_ko_load() As Integer

        ''テーブル全項目読み込み
        task_M_file_load()
        ''テーブル数はあるか
        If Dm_task_cnt = 0 Then
            ' With no middle records it returns 1 and data_m_cnt keeps its previous value.
            Return 1
        End If
        ''大項目とデータをあわせる
        data_m_cnt = Dm_task_cnt
        Return 0
    End Function

    ''' <summary>
    ''' Swaps the check list for Listv_ko at the same place (LT_VW_X, LT_VW_Y) and size (LT_VW_W,
    ''' LT_VW_H), then rebuilds it from data_m with three columns.
    ''' </summary>
    Private Sub Listv_ko_hyj()
        Dim i As Integer
        Dim Ko_Code, Ko_Name, ko_flg As String
        '' ListViewオブジェクト設定(表示)用
        Dim Lv As ListView
        '' listview用
        Dim ox, oy As Integer

        ChkLB_ko.Visible = False
        ChkLB_ko.Enabled = False
        Label4.Text = "中項目名設定確認リスト"
        ox = LT_VW_X
        oy = LT_VW_Y
        Listv_ko.View = View.SmallIcon
        ''サイズ設定

        Me.Listv_ko.Enabled = True
        Me.Listv_ko.Visible = True
        Me.Listv_ko.GridLines = True
        Me.Listv_ko.Width = LT_VW_W
        Me.Listv_ko.Height = LT_VW_H
        Me.Listv_ko.Location = New System.Drawing.Point(ox, oy)

        Me.Listv_ko.BackColor = Color.White

        ''時間がかかる為ListViewは一旦解除

        Me.Listv_ko.Clear()

        ''項目タイトル設定
        Lv = Me.Listv_ko
        Lv.View = View.Details                              '標準にする
        '' ヘッダー設定
        Lv.Columns.Add("中項目ｺｰﾄﾞ", 80, HorizontalAlignment.Left)
        Lv.Columns.Add("                      中項目名", 277, HorizontalAlignment.Left)
        Lv.Columns.Add("連結", 40, HorizontalAlignment.Center)
        Lv = Nothing


        ' One row per data_m record up to data_m_cnt: column 2 is the code, 3 the name and 4 the
        ' link flag.
        For i = 0 To data_m_cnt - 1
            Ko_Code = data_m(i, 2)
            Ko_Name = data_m(i, 3)
            ' ko_flg is the numeric value turned back into text, and with Option Strict Off the
            ' comparison with 1 is numeric, so a stored 1 or 01 both show あり.
            ko_flg = CStr(Val(data_m(i, 4)))
            Listv_ko.Items.Add(Ko_Code, i)
            Listv_ko.Items(i).SubItems.Add(Ko_Name)
            ''小項目が未処理の場合は登録がある場合はあり
            If ko_flg = 1 Then
                Listv_ko.Items(i).SubItems.Add("あり")
            Else
                Listv_ko.Items(i).SubItems.Add("無")
            End If

        Next

    End Sub
End Class
