' Builds a three-level task tree (parents, children, grandchildren) from the loaded task tables,
' shows a month calendar made of clickable day labels, and turns a tree selection into a task
' entry for the row slct_t_idx. all_task_load fills tree_oya, tree_ko and tree_mago. treeView_disp
' reads those arrays into Tree_NTask, matching parent cell values to child names and child cell
' values to grandchild column 3. A selected node's FullPath is split by sect_task_get into
' sect_task, and sect_task_Bufset_chk then picks a path from Idata_dmybuf. AddCalendarControls
' must run before UpdateCalendar, because it creates the lblDays labels that the calendar handlers
' share with currentYear, currentMonth, currentDay and curPosCalendar.
Option Strict Off
Option Explicit On
Partial Public Class Nipou_F_p3
    Inherits System.Windows.Forms.Form

    Private Sub all_task_load()        '更新タスクファイル読込

        Call task_file_load()          '更新タスクファイル読込
        Dim row As Integer
        Dim cnt As Integer = Dt_task_cnt
        Dim col_no As Integer

        ' With no parent tasks the method returns here, before tree_oya_cnt is set and before the
        ' child and grandchild files are read, so the tree arrays and counts from the previous
        ' load are left as they were.
        If cnt = 0 Then
            Exit Sub
        End If
        ' VB upper bounds are inclusive, so this gives cnt+1 rows. Rows are filled in a compacted
        ' order, and only the first tree_oya_cnt rows are meaningful.
        ReDim tree_oya(cnt, E_TIME - 1)
        For cnt = 0 To Dt_task_cnt - 1
            For row = 0 To E_TIME - 2
                tree_oya(cnt, row) = ""
            Next row
        Next cnt
        Dim row_cnt, col_cnt As Integer

        row_cnt = 0
        If Dt_task_cnt > 0 Then
            For col_cnt = 0 To Dt_task_cnt - 1
                Dim ID As String = f_task_buf(col_cnt, 1)
                Dim txt As String = f_task_buf(col_cnt, 2)
                Dim slct_year As String = f_task_buf(col_cnt, 9)
                Dim sect_flg As String = f_task_buf(col_cnt, 8)
                ' Val reads the leading number of the field, so an empty or non-numeric field
                ' becomes 0.
                Dim f_day As Integer = Val(f_task_buf(col_cnt, 7))
                Dim f_tjik As Integer = Val(f_task_buf(col_cnt, 10))
                Dim val_st As String
                ' A row with section flag 0 is always kept. Any other row is kept only when its
                ' column 9 value is at least task_slct_year. Kept rows are packed from row 0
                ' upward by row_cnt, so dropped rows leave no gaps.
                If Val(sect_flg) = 0 Then
                    tree_oya(row_cnt, 1) = ID
                    tree_oya(row_cnt, 2) = txt
                    tree_oya(row_cnt, 9) = slct_year
                    tree_oya(row_cnt, 7) = f_day
                    tree_oya(row_cnt, 10) = f_tjik
                    ' Copies every column listed in def_tbl_t between DEF_TNO_S and DEF_TNO_E.
                    ' treeView_disp later reads these same columns to find the names of child
                    ' tasks.
                    For row = DEF_TNO_S To DEF_TNO_E
                        col_no = def_tbl_t(row)
                        val_st = f_task_buf(col_cnt, col_no)
                        tree_oya(row_cnt, col_no) = val_st
                    Next
                    row_cnt = row_cnt + 1
                ElseIf slct_year >= task_slct_year Then
                    tree_oya(row_cnt, 1) = ID
                    tree_oya(row_cnt, 2) = txt
                    tree_oya(row_cnt, 9) = slct_year
                    tree_oya(row_cnt, 7) = f_day
                    tree_oya(row_cnt, 10) = f_tjik
                    For row = DEF_TNO_S To DEF_TNO_E
                        col_no = def_tbl_t(row)
                        val_st = f_task_buf(col_cnt, col_no)
                        tree_oya(row_cnt, col_no) = val_st
                    Next
                    row_cnt = row_cnt + 1
                End If
            Next
        End If
        ' This count is the number of kept parent rows, which can be fewer than Dt_task_cnt.
        ' treeView_disp loops only over this many rows.
        tree_oya_cnt = row_cnt
        Call task_M_file_load()          '更新タスクファイル読込

        cnt = Dm_task_cnt               '更新の子タスク数
        If cnt = 0 Then
            Exit Sub
        End If

        ' As with the parents, a zero child count returns before the grandchild file is loaded,
        ' and the old tree_ko contents stay in place.
        ReDim tree_ko(cnt, DEF_KNO_E)
        For cnt = 0 To Dm_task_cnt - 1
            For row = 0 To DEF_KNO_E - 1
                tree_ko(cnt, row) = ""
            Next row
        Next cnt
        ' After the For loop, cnt is one past its last value, so this equals Dm_task_cnt. For
        ' example, with 4 child rows the loop ends with cnt = 4.
        tree_ko_cnt = cnt
        Dim ko_cnt As Integer

        ko_cnt = 0

        If Dm_task_cnt > 0 Then
            For ko_cnt = 0 To Dm_task_cnt - 1     '更新タスクテーブルデータの作成・
                Dim ID As String
                ID = data_m(ko_cnt, 1)             '子タスクID
                Dim txt As String
                txt = data_m(ko_cnt, 2)          'タスク名称
                Dim sage_flg As String
                sage_flg = data_m(ko_cnt, 3)     '下げフラグ
                Dim f_day As Integer
                f_day = Val(data_m(ko_cnt, 4))   '遅延日数
                tree_ko(ko_cnt, 1) = ID
                tree_ko(ko_cnt, 2) = txt
                tree_ko(ko_cnt, 3) = sage_flg
                tree_ko(ko_cnt, 4) = f_day
                ' Copies the columns listed in def_tbl_m. treeView_disp compares these with
                ' grandchild column 3 to attach grandchildren under this child.
                For row = DEF_KNO_S To DEF_KNO_E
                    col_no = def_tbl_m(row)
                    Dim val_st As String
                    val_st = data_m(ko_cnt, col_no)
                    tree_ko(ko_cnt, col_no) = val_st
                Next
            Next
        End If
        Call task_L_file_load()          '更新タスクファイル読込

        cnt = Dl_task_cnt               '孫タスク数
        If cnt = 0 Then
            Exit Sub
        End If
        ' Only columns 1 to 4 are filled for each grandchild. Column 3 is the value that
        ' treeView_disp matches against.
        ReDim tree_mago(cnt, 5)
        For cnt = 0 To Dl_task_cnt - 1
            For row = 0 To 4
                tree_mago(cnt, row) = ""
            Next row
        Next
        ' Same as for the children: the loop leaves cnt at Dl_task_cnt, so tree_mago_cnt equals
        ' the number of grandchild rows.
        tree_mago_cnt = cnt
        Dim mago_cnt As Integer
        mago_cnt = 0
        If Dl_task_cnt > 0 Then
            For mago_cnt = 0 To Dl_task_cnt - 1     '更新タスクテーブルデータの作成・
                Dim ID As String
                ID = data_l(mago_cnt, 1)             '孫タスクID
                Dim txt As String
                txt = data_l(mago_cnt, 2)          'タスク名称
                Dim mago_flg As String
                mago_flg = data_l(mago_cnt, 3)     '下げフラグ
                Dim f_day As String
                f_day = data_l(mago_cnt, 4)   '遅延日数
                tree_mago(mago_cnt, 1) = ID
                tree_mago(mago_cnt, 2) = txt
                tree_mago(mago_cnt, 3) = mago_flg
                tree_mago(mago_cnt, 4) = f_day
            Next
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the whole tree each time. Every kept parent becomes a root node. For a linked
    ''' parent, each non-empty def_tbl_t cell is compared with every child's column 2, and each
    ''' match adds a child node. Several matches give several nodes, and no match adds nothing.
    ''' </summary>
    Private Sub treeView_disp()  '結果表示

        Dim kaisou, kaisou_m As Integer
        Dim cnt_oya, cnt_ko, cnt_mago As Integer
        Dim root_n, ko_n, mago_n As TreeNode
        Dim oya_n_item, ko_n_item, mago_n_item As String
        Dim col_no_ko_txt, col_no_ko_kea, col_no_mago_txt, col_no_mago_kea, mago_txt As String
        Dim days As String
        Dim flg_kea_ko, flg_mago_mago As Boolean
        Dim col_no_txt As String

        Tree_NTask.Nodes.Clear()
        For cnt_oya = 0 To tree_oya_cnt - 1
            root_n = New TreeNode()
            ' The root text is the ID and the name joined by a colon. sect_task_get later depends
            ' on this layout when it splits the selected node's path.
            oya_n_item = tree_oya(cnt_oya, 1) & ":" & tree_oya(cnt_oya, 2)
            root_n.Text = oya_n_item
            Tree_NTask.Nodes.Add(root_n)
            ' Column 10 of a parent row is its 連結 flag: "1" is linked, "2" is not.
            flg_kea_ko = (tree_oya(cnt_oya, 10) = "1") '子タスク有フラグ
            If flg_kea_ko = True Then
                For cnt_ko = DEF_TNO_S To DEF_TNO_E    'LIGHTの更新タスクテーブルを回しながら
                    col_no_ko_kea = def_tbl_t(cnt_ko)
                    col_no_txt = tree_oya(cnt_oya, col_no_ko_kea)
                    If col_no_txt <> "" Then
                        For kaisou = 0 To tree_ko_cnt - 1
                            col_no_ko_txt = tree_ko(kaisou, 2)
                            If col_no_txt = col_no_ko_txt Then
                                days = tree_ko(kaisou, 3)
                                ko_n = New TreeNode()
                                ' The child node text is the matched name, a colon, and the
                                ' child's column 3 value.
                                ko_n_item = col_no_ko_txt & ":" & days
                                ko_n.Text = ko_n_item
                                root_n.Nodes.Add(ko_n)
                                ' The grandchild check uses tree_ko column 4, the 連結 flag ("1" is linked).
                                ' Grandchildren are matched on tree_mago column 3.
                                flg_mago_mago = (tree_ko(kaisou, 4) = "1")
                                If flg_mago_mago = True Then
                                    For cnt_mago = DEF_KNO_S To DEF_KNO_E    'LIGHTの更新タスクテーブルを回しながら
                                        col_no_mago_kea = def_tbl_m(cnt_mago)
                                        col_no_mago_txt = tree_ko(kaisou, col_no_mago_kea)
                                        If col_no_mago_txt <> "" Then
                                            ' Every grandchild whose column 3 equals the cell
                                            ' value is added, so duplicate grandchild rows show up
                                            ' as duplicate nodes.
                                            For kaisou_m = 0 To tree_mago_cnt - 1
                                                mago_txt = tree_mago(kaisou_m, 3)
                                                If col_no_mago_txt = mago_txt Then
                                                    days = tree_mago(kaisou_m, 4)
                                                    mago_n = New TreeNode()
                                                    mago_n_item = mago_txt & ":" & days
                                                    mago_n.Text = mago_n_item
                                                    ko_n.Nodes.Add(mago_n)
                                                End If
                                            Next
                                        End If
                                    Next
                                End If
                            End If
                        Next
                    End If
                Next
            End If
        Next
        ' All nodes are expanded so that every level is visible after the rebuild.
        Tree_NTask.ExpandAll()
    End Sub
    ''' <summary>
    ''' Shows the message for codes 0 to 5. Any other code shows nothing.
    ''' </summary>
    Private Sub error_disp(ByVal err_no As Integer)
        Select Case err_no
            Case 0
                MsgBox("新規登録を中止します", vbOKOnly, Msg_titl)
            Case 1
                MsgBox("タスクコードが既存のレコードと重複しています", vbOKOnly, Msg_titl)
            Case 2
                MsgBox("タスク名を入力してください", vbOKOnly, Msg_titl)
            Case 3
                MsgBox("指定されたデータはありません", vbOKOnly, Msg_titl)
            Case 4
                MsgBox("選択されたタスクの子タスクはありません", vbOKOnly, Msg_titl)
            Case 5
                MsgBox("選択された子タスクの孫タスクはありません", vbOKOnly, Msg_titl)
        End Select
    End Sub

#Region "カレンダー表示"
    ''' <summary>
    ''' Lays out the calendar in Panel3: a year-month label, previous and next arrows, seven weekday
    ''' headings, and a 6-by-7 grid of 42 day labels held in lblDays.
    ''' </summary>
    Private Sub AddCalendarControls()
        Dim i As Integer
        Dim x As Integer = 15
        Dim y As Integer = 15
        Dim H As Integer = 30
        Dim w As Integer = 100
        Dim lineH As Integer = 20
        Dim labelweek() As Label
        Dim labelNextMonth As Label
        Dim labelPrevMonth As Label
        Dim weekday() As String = {"Sun", "Mon", "Tue", "Wed", "Thu", "Fri", "Sat"}

        Dim fntName As Font = New Font("MS UI Gothic", 9)
        Dim fntYearMonth As Font = New Font("MS UI Gothic", 12)
        Dim fntweek As Font = New Font("Arial", 8)
        Dim fntday As Font = New Font("Arial", 12)

        Dim textColor As Color
        textColor = Color.SteelBlue
        Dim sundayColor As Color
        sundayColor = Color.MistyRose
        Dim saturdayColor As Color
        saturdayColor = Color.Lavender

        '年月ラベルの追加
        lblYearMonth = New Label
        With lblYearMonth
            .Font = fntYearMonth
            .ForeColor = textColor
            .Width = w
            .Height = lineH
            .TextAlign = ContentAlignment.MiddleCenter
            ' H*2 puts the year-month label at x=75, between the previous arrow at x=15 and the
            ' next arrow at x+H*6=195.
            .Location = New Point(x + H * 2, y)
        End With
        Panel3.Controls.Add(lblYearMonth)

        '先月へ移動するラベル
        labelPrevMonth = New Label
        With labelPrevMonth
            .Text = "<<"
            .Font = fntName
            .ForeColor = textColor
            .Width = H
            .Height = lineH
            .TextAlign = ContentAlignment.MiddleCenter
            .Location = New Point(x, y)
            .Cursor = Cursors.PanWest
        End With
        Panel3.Controls.Add(labelPrevMonth)
        AddHandler labelPrevMonth.Click, New System.EventHandler(AddressOf lblPrevMonth_Click)

        '次月へ移動するラベル
        labelNextMonth = New Label
        With labelNextMonth
            .Text = ">>"
            .Font = fntName
            .ForeColor = textColor
            .Width = H
            .Height = lineH
            .TextAlign = ContentAlignment.MiddleCenter
            .Location = New Point(x + H * 6, y)
            .Cursor = Cursors.PanEast
        End With
        Panel3.Controls.Add(labelNextMonth)
        AddHandler labelNextMonth.Click, New System.EventHandler(AddressOf lblNextMonth_Click)


        '曜日のラベルを追加
        ReDim labelweek(7)
        For i = 0 To 6
            labelweek(i) = New Label
            With labelweek(i)
                .Text = weekday(i)
                .Font = fntweek
                .ForeColor = textColor
                .Width = H
                .Height = lineH
                .TextAlign = ContentAlignment.MiddleCenter
                .Location = New Point(x + H * i, y + lineH)
            End With
            Panel3.Controls.Add(labelweek(i))
        Next

        '日付のラベルの追加
        For i = 0 To 41
            lblDays(i) = New Label
            With lblDays(i)
                .Font = fntday
                .ForeColor = textColor
                .Width = H
                .Height = lineH
                Dim row As Integer
                Dim column As Integer
                ' Each cell is placed by its index. For example, i=9 gives column 30*2+15=75 and
                ' row 20*1+15+40=75, which is the Tuesday of the second week.
                column = (H * (i Mod 7)) + x
                row = (lineH * (i \ 7)) + y + (lineH * 2)
                .Location = New Point(column, row)
                If i Mod 7 = 0 Then
                    .BackColor = sundayColor
                End If
                If i Mod 7 = 6 Then
                    .BackColor = saturdayColor
                End If
                ' The index is stored as text so that lblDays_Click can restore curPosCalendar
                ' from it, and so the colour resets can recover the weekday with Mod 7.
                .Tag = i.ToString
                .Cursor = Cursors.Hand
            End With
            Panel3.Controls.Add(lblDays(i))
            '日付をクリックする毎に、イベントハンドラーを追加
            AddHandler lblDays(i).Click, New System.EventHandler(AddressOf lblDays_Click)
            AddHandler lblDays(i).MouseEnter, New System.EventHandler(AddressOf lblDays_MouseEnter)
            AddHandler lblDays(i).MouseLeave, New System.EventHandler(AddressOf lblDays_MouseLeave)
        Next

    End Sub

    ''' <summary>
    ''' Fills the 42 cells for currentYear and currentMonth, starting at the weekday of the first
    ''' day, and hides the cells outside the month.
    ''' </summary>
    Private Sub UpdateCalendar()
        Dim DaysinMonth As Integer
        Dim dayCounter As Integer
        Dim dayCell As Integer
        Dim i As Integer
        Dim today As Date
        today = Date.Today
        Dim firstDay As Date
        firstDay = New Date(currentYear, currentMonth, 1)
        Dim textColor As Color
        textColor = Color.SteelBlue
        Dim todayColor As Color
        todayColor = Color.Tomato

        ' DayOfWeek counts Sunday as 0, which matches column 0 of the grid.
        dayCell = firstDay.DayOfWeek
        DaysinMonth = Date.DaysInMonth(currentYear, currentMonth)
        dayCounter = 0
        lblYearMonth.Text = currentYear.ToString & "." & currentMonth.ToString
        For i = 0 To 41
            Dim lbl As Label = lblDays(i)
            ' For a month that starts on Wednesday (3) and has 30 days, cells 3 to 32 show 1 to
            ' 30. Once dayCounter reaches 30, every later cell is hidden. Hidden cells keep their
            ' old text but are not shown.
            If i >= dayCell And dayCounter < DaysinMonth Then
                dayCounter = i - dayCell + 1
                lbl.Text = dayCounter.ToString
                lbl.TextAlign = ContentAlignment.MiddleCenter
                lbl.ForeColor = textColor
                If dayCounter = today.Day And currentYear = today.Year And _
                     currentMonth = today.Month Then
                    lbl.ForeColor = todayColor
                End If
                lbl.BorderStyle = BorderStyle.None 'Bolder境界線をBorderNone境界線なしにする
                lbl.Visible = True 'ラベルを見えるように設定
            Else
                lbl.Visible = False 'ラベルを見えないように設定
            End If
        Next
        ' Assumes currentDay is a valid day of this month. For day 15 in a month starting on
        ' Wednesday, the boxed cell is 15+3-1=17.
        curPosCalendar = currentDay + dayCell - 1
        lblDays(curPosCalendar).BorderStyle = BorderStyle.FixedSingle
    End Sub

    Private Sub lblPrevMonth_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        '月ラベルをクリックしたら前の月のラベルデータを設定
        Dim prevmonth As Date
        ' AddMonths clamps the day to the length of the target month, for example day 31 becomes
        ' the last day of a 30-day month. This keeps currentDay valid for the curPosCalendar
        ' calculation in UpdateCalendar.
        prevmonth = New Date(currentYear, currentMonth, currentDay)
        prevmonth = prevmonth.AddMonths(-1)
        currentYear = prevmonth.Year
        currentMonth = prevmonth.Month
        currentDay = prevmonth.Day
        UpdateCalendar()
    End Sub

    Private Sub lblNextMonth_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        '月ラベルをクリックしたら次の月のラベルデータを設定
        Dim nextmonth As Date
        nextmonth = New Date(currentYear, currentMonth, currentDay)
        nextmonth = nextmonth.AddMonths(1)
        currentYear = nextmonth.Year
        currentMonth = nextmonth.Month
        currentDay = nextmonth.Day
        UpdateCalendar()
    End Sub

    Private Sub lblDays_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        '日付ラベルをクリック
        currentDay = CType(sender, Label).Text
        ' The border is moved from the previously selected cell to the clicked one, and the
        ' clicked cell's Tag becomes the new selected index.
        lblDays(curPosCalendar).BorderStyle = BorderStyle.None
        CType(sender, Label).BorderStyle = BorderStyle.FixedSingle
        curPosCalendar = CType(sender, Label).Tag
        Call Calendar_day_chg()  'カレンダー表示
    End Sub

    Private Sub lblDays_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        '日付ラベルポインター移動前_色変え
        CType(sender, Label).BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Resets every cell's background from its Tag: Sunday and Saturday columns get their weekend
    ''' colours, and all other cells get the Info system colour.
    ''' </summary>
    Private Sub backColor_clr()
        '初期色設定
        Dim sundayColor As Color
        sundayColor = Color.MistyRose
        Dim saturdayColor As Color
        saturdayColor = Color.Lavender
        Dim i As Integer
        For i = 0 To 41
            Dim lbl As Label = lblDays(i)
            Select Case CInt(lbl.Tag) Mod 7
                Case 0
                    lbl.BackColor = sundayColor
                Case 6
                    lbl.BackColor = saturdayColor
                Case Else
                    lbl.BackColor = Color.FromKnownColor(KnownColor.Info)
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Repaints all 42 cells instead of only the one the pointer left, which undoes the white
    ''' highlight set by lblDays_MouseEnter.
    ''' </summary>
    Private Sub lblDays_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        '日付ラベルポインター移動後_色変え
        Dim sundayColor As Color
        sundayColor = Color.MistyRose
        Dim saturdayColor As Color
        saturdayColor = Color.Lavender
        Dim i As Integer

        For i = 0 To 41
            Dim lbl As Label = lblDays(i)
            Select Case CInt(lbl.Tag) Mod 7
                Case 0
                    lbl.BackColor = sundayColor
                Case 6
                    lbl.BackColor = saturdayColor
                Case Else
                    lbl.BackColor = Color.FromKnownColor(KnownColor.Info)
            End Select
        Next i
    End Sub

#End Region

    ''' <summary>
    ''' Both AfterSelect and Click go through the same routine, so one mouse click can run it twice.
    ''' </summary>
    Private Sub Tree_Ntask_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles Tree_NTask.AfterSelect
        Tree_Event_Proc()
    End Sub

    Private Sub Tree_Ntask_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tree_NTask.Click
        Tree_Event_Proc()
    End Sub

    ''' <summary>
    ''' Clears the five path slots, then records the selected node's path. When tree_sect_Frstf is
    ''' still 0, the first call only sets that flag and returns without processing the selection.
    ''' </summary>
    Private Sub Tree_Event_Proc()
        Dim sect_ki, sect_ka As Integer
        For sect_ki = 0 To 4
            For sect_ka = 0 To 1
                sect_task(sect_ki, sect_ka) = ""
            Next
        Next

        If sect_txt_task = 0 Then '価額入力状態
            Exit Sub
        End If

        ' With this separator, FullPath joins the node texts with ">>>>", which is the marker
        ' sect_task_get splits on.
        Tree_NTask.PathSeparator = ">>>>"
        If Tree_NTask.SelectedNode Is Nothing Then
            Exit Sub
        End If
        tree_sect_txt = Tree_NTask.SelectedNode.FullPath
        If tree_sect_Frstf = 0 Then
            tree_sect_Frstf = 1
            Exit Sub
        End If
        textboxArray = GetControlArrayByName(Me, "TextBox")
        Call sect_task_get()

    End Sub

    ''' <summary>
    ''' Splits tree_sect_txt at each "&gt;&gt;&gt;&gt;". Each segment is stored in the next
    ''' sect_task row as its first 5 characters and the text after character 6. For example,
    ''' "T0001:Design" gives "T0001" and "Design".
    ''' </summary>
    Private Sub sect_task_get()
        Dim txt_res, txt_no_res As String
        Dim txt_non_res As Integer
        Dim Val_len As Integer
        Dim renban As Integer
        Dim R_no_res, Val_non_len As Integer
        Dim txt As String
        Dim slct_t_code, slct_t As String

        txt = tree_sect_txt
        Val_len = Len(txt)
        renban = 0

        ' IndexOf is 0-based, so adding 1 gives the 1-based position of the separator, with 0
        ' meaning no separator.
        txt_non_res = txt.IndexOf(">>>>") + 1
        If txt_non_res <> 0 Then

            While txt_non_res <> 0

                R_no_res = txt_non_res - 1

                '右側・左側のビット数を取得
                txt_res = Strings.Left(txt, R_no_res)
                txt_no_res = Len(txt_res)
                slct_t_code = Strings.Left(txt_res, 5)

                Val_non_len = txt_no_res - 6
                slct_t = Strings.Right(txt_res, Val_non_len)


                sect_task(renban, 0) = slct_t_code
                sect_task(renban, 1) = slct_t

                ' This cuts off the first segment and the 4-character separator. For
                ' "AAAAA:xx>>>>BBBBB:yy" (length 20), the separator is at 9, so the remaining text
                ' is Mid(txt, 13, 8), which is "BBBBB:yy".
                Val_non_len = Val_len - (R_no_res + 4)
                txt = Mid(txt, R_no_res + 1 + 4, Val_non_len)
                Val_len = Val_non_len

                txt_non_res = txt.IndexOf(">>>>") + 1
                renban = renban + 1
            End While
            txt_res = txt
            slct_t_code = Strings.Left(txt_res, 5)

            ' A segment shorter than 6 characters gives a negative length here, and Strings.Right
            ' raises an ArgumentException for negative lengths.
            Val_non_len = Val_len - 6
            slct_t = Strings.Right(txt_res, Val_non_len)

            sect_task(renban, 0) = slct_t_code
            sect_task(renban, 1) = slct_t
        Else
            slct_t_code = Strings.Left(txt, 5)
            Val_non_len = Val_len - 6
            slct_t = Strings.Right(txt, Val_non_len)
            sect_task(renban, 0) = slct_t_code
            sect_task(renban, 1) = slct_t
        End If

        Call sect_task_Bufset_chk()
    End Sub

    ''' <summary>
    ''' Uses only sect_task row 0, the code and text of the top-level node of the path. Idata_dmybuf
    ''' column 1 chooses the mode, but a non-zero column 2 forces mode 3. Mode 0 goes to
    ''' task_set_case0, and modes 1 and 3 update the row here. Any other value does nothing.
    ''' </summary>
    Private Sub sect_task_Bufset_chk()
        Dim jit_res As Integer
        Dim task_buf_ID As String
        Dim idx As Integer
        Dim slct_txt, slct_ID As String
        Dim get_ID As String

        Dim jit_idx As String
        Dim jit_Updidx As Integer
        Dim slct_t_code As String
        Dim UPDidx As Integer
        Dim upd_buf() As String
        ReDim upd_buf(2)

        slct_t_code = sect_task(0, 0)
        slct_txt = sect_task(0, 1)

        slct_ID = slct_t_code
        task_buf_ID = slct_txt

        idx = Val(Idata_dmybuf(slct_t_idx, 1))
        jit_Updidx = Val(Idata_dmybuf(slct_t_idx, 2))
        If jit_Updidx <> 0 Then     '時差ありフラグが０以外のとき
            idx = 3  '処理区分を３にセット
        End If

        If idx = 0 Then
            Call task_set_case0(slct_ID, task_buf_ID)
            Exit Sub
        ElseIf idx = 1 Then
            slct_t_buf(slct_t_idx, 0) = slct_ID
            slct_t_buf(slct_t_idx, 1) = task_buf_ID

            textboxArray = GetControlArrayByName(Me, "TextBox")
            ' A start time and an end time must both be chosen first. If either is missing, the
            ' task textbox for the row is cleared and nothing is written.
            If slct_s_buf(slct_t_idx, 1) = "" Then
                MsgBox("開始時間が選択されていません", vbOKOnly, Msg_titl)
                UPDidx = txtno_tbl_set(TXT_TASK, slct_t_idx)
                textboxArray(UPDidx).Text = ""
                Exit Sub
            ElseIf slct_e_buf(slct_t_idx, 1) = "" Then
                MsgBox("終了時間が選択されていません", vbOKOnly, Msg_titl)
                UPDidx = txtno_tbl_set(TXT_TASK, slct_t_idx)
                textboxArray(UPDidx).Text = ""
                Exit Sub
            End If

            get_ID = task_ID_get(task_buf_ID, upd_buf)
            Call sect_task_Bufset()
            Call Update_date_time_set(slct_t_idx)
            Call Update_data_Subset(slct_t_idx)
            Call line_hyj_main(slct_t_idx, upd_buf)

        ElseIf idx = 3 Then
            slct_t_buf(slct_t_idx, 0) = slct_ID
            slct_t_buf(slct_t_idx, 1) = task_buf_ID

            ' When the text is empty, get_ID stays "0". The row is updated only when this ID
            ' differs from the one stored in Idata_dmybuf column 4.
            get_ID = 0
            If task_buf_ID <> "" Then
                get_ID = task_ID_get(task_buf_ID, upd_buf)
            End If
            jit_idx = Idata_dmybuf(slct_t_idx, 4)
            If jit_idx <> get_ID Then

                If slct_s_buf(slct_t_idx, 1) = "" Then
                    MsgBox("開始時間が選択されていません", vbOKOnly, Msg_titl)
                    UPDidx = txtno_tbl_set(TXT_TASK, slct_t_idx)
                    textboxArray(UPDidx).Text = ""
                    ' Clears the row's columns 0 to 5 in slct_t_buf and moves focus to the
                    ' start-time box.
                    slct_t_buf(slct_t_idx, 0) = 0
                    For jit_res = 1 To 5
                        slct_t_buf(slct_t_idx, jit_res) = ""
                    Next
                    UPDidx = txtno_tbl_set(TXT_STIME, slct_t_idx)
                    textboxArray(UPDidx).Select()
                    Exit Sub
                ElseIf slct_e_buf(slct_t_idx, 1) = "" Then
                    MsgBox("終了時間が選択されていません", vbOKOnly, Msg_titl)
                    UPDidx = txtno_tbl_set(TXT_TASK, slct_t_idx)
                    textboxArray(UPDidx).Text = ""
                    slct_t_buf(slct_t_idx, 0) = 0
                    For jit_res = 1 To 5
                        slct_t_buf(slct_t_idx, jit_res) = ""
                    Next
                    UPDidx = txtno_tbl_set(TXT_STIME, slct_t_idx)
                    textboxArray(UPDidx).Select()
                    Exit Sub
                End If
                ' Sets the mode for this row to 2 so that later selections on it take none of the
                ' branches above.
                Idata_dmybuf(slct_t_idx, 1) = 2

                Call sect_task_Bufset()
                Call Update_data_Subset(slct_t_idx)
                Call line_hyj_main(slct_t_idx, upd_buf)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both time checks use the textboxArray taken by Tree_Event_Proc. Focus goes to
    ''' sect_txt_task-2 or sect_txt_task-1, so the start-time and end-time boxes are expected to sit
    ''' two and one places before the task box.
    ''' </summary>
    Public Sub task_set_case0(ByVal com_idex As String, ByVal com_item As String)
        Dim upd_buf(2) As String
        Dim idx As Integer
        Dim UPDidx As Integer
        If slct_s_buf(slct_t_idx, 1) = "" Then
            MsgBox("開始時間が選択されていません", vbOKOnly, Msg_titl)
            UPDidx = txtno_tbl_set(TXT_TASK, slct_t_idx)
            textboxArray(UPDidx).Text = ""
            textboxArray(sect_txt_task - 2).Focus()
            Exit Sub
        ElseIf slct_e_buf(slct_t_idx, 1) = "" Then
            MsgBox("終了時間が選択されていません", vbOKOnly, Msg_titl)
            UPDidx = txtno_tbl_set(TXT_TASK, slct_t_idx)
            textboxArray(UPDidx).Text = ""
            textboxArray(sect_txt_task - 1).Focus()
            Exit Sub
        End If

        textboxArray = GetControlArrayByName(Me, "TextBox")
        Call task_ID_get(com_item, upd_buf)
        Call sect_task_Bufset()
        ' The chosen start and end times are copied into Idata_dmybuf columns 9 and 10 before
        ' jit_time_set runs for the row.
        Idata_dmybuf(slct_t_idx, 9) = slct_s_buf(slct_t_idx, 1)
        Idata_dmybuf(slct_t_idx, 10) = slct_e_buf(slct_t_idx, 1)

        idx = jit_time_set(slct_t_idx)
        ' A non-zero result from jit_time_set puts focus back on the task box and skips the data
        ' update and the line display.
        If idx <> 0 Then
            textboxArray(sect_txt_task).Focus()
            Exit Sub
        End If
        Call Update_data_Subset(slct_t_idx)
        Call line_hyj_main(slct_t_idx, upd_buf)
    End Sub

End Class
