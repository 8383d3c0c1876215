' Maintains a three-tier major, middle and minor item hierarchy, where major rows (f_task_buf)
' name middle codes in link slots and middle rows (data_m) name minor codes (data_l) in theirs,
' with def_tbl_t and def_tbl_m mapping slot numbers in the DEF_*_S..DEF_*_E ranges to columns.
' Picking a major in cmbmago_oya lists its flag-1 middles in cmbmago_ko. Picking a middle loads
' its slots into row 0 of add_data_m through add_task_mago and shows a checklist of minors with
' the linked ones checked. add_task_mago_update writes the checked codes back into those slots and
' rewrites the middle record in the random-access file, so add_task_mago must run before both of
' these. all_task_load copies the three tables into tree_oya, tree_ko and tree_mago, which
' treeView_disp turns into nested nodes.
Partial Public Class f_task_set
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the middle rows as a checklist in place of Listv_ko and checks each one whose code
    ''' already sits in a major link slot of add_data_t row 0, so add_data_t must be filled before
    ''' this runs.
    ''' </summary>
    Private Sub ChkLB_ko_hyj()
        Dim i As Integer
        Dim j As Integer
        Dim code As String
        Dim name As String
        Dim add_code As String

        ' Both controls are placed at LT_VW_X/LT_VW_Y with the same size, so the list view is
        ' hidden to leave only the checklist showing.
        Listv_ko.Visible = False : Listv_ko.Enabled = False
        Label4.Text = "大項目と連結する中項目選択リスト"

        Dim left_s As Integer = LT_VW_X : Dim top_s As Integer = LT_VW_Y
        With ChkLB_ko
            .Enabled = True : .Visible = True
            .Width = LT_VW_W : .Height = LT_VW_H
            .Location = New Point(left_s, top_s)
            .BackColor = Color.White : .CheckOnClick = True
        End With
        ' Clearing before adding keeps each item index equal to the data_m row index ixx, which
        ' SetItemChecked(ixx) relies on.
        ChkLB_ko.Items.Clear()

        Dim ixx As Integer
        For ixx = 0 To data_m_cnt - 1
            code = data_m(ixx, 2)
            name = data_m(ixx, 3)
            ChkLB_ko.Items.Add(code & "：" & name)
            ' An item is checked if any slot holds its code; a code held in two slots just checks
            ' the same item twice.
            For j = DEF_TNO_S To DEF_TNO_E
                i = CInt(def_tbl_t(j))
                add_code = add_data_t(0, i)
                If StrComp(add_code, code) = 0 Then
                    ChkLB_ko.SetItemChecked(ixx, True)
                End If
            Next
        Next
    End Sub

#Region "---------  中 -----------"
    ''' <summary>
    ''' Order matters: the fields are cleared and the minor table is loaded, which sets data_l_cnt,
    ''' before the list is drawn from it.
    ''' </summary>
    Private Sub tab_mago_main()
        tab_mago_frmclr()
        tbl_mago_load() : get_crent_data()
        Listv_mago_hyj() : SetLblPosition()
    End Sub

    ''' <summary>
    ''' Resetting mago_oya_code and mago_ko_code leaves no selection from an earlier visit for
    ''' cmb_mago_ko or the save step to pick up.
    ''' </summary>
    Private Sub tab_mago_frmclr()
        cmbmago_oya.Text = "" : cmbmago_ko.Text = ""
        txtmago_code.Text = "" : txtmago_name.Text = ""
        lblPosition.Text = "--"
        mago_oya_code = "" : mago_ko_code = ""
    End Sub

    ''' <summary>
    ''' Lists every major row whose column 7 reads 2 as "code：name". With none, it shows error 4 and
    ''' returns 1; otherwise the result is left at its default 0.
    ''' </summary>
    Private Function cmb_mago_oya() As Integer
        cmbmago_oya.Items.Clear()
        Call task_file_load()
        Dt_now_no = Dt_task_cnt

        Dim j As Integer
        Dim k As String
        Dim ko_check As Integer
        Dim work As String
        Dim oya_cnt As Integer
        oya_cnt = 0
        For j = 0 To Dt_task_cnt - 1
            ' Val turns a blank or non-numeric column into 0, so such rows are skipped without
            ' raising an error.
            ko_check = Val(f_task_buf(j, 7))
            k = f_task_buf(j, 1)
            work = f_task_buf(j, 2)
            If ko_check = 2 Then
                cmbmago_oya.Items.Add(k & "：" & work)
                oya_cnt = oya_cnt + 1
            End If
        Next

        If oya_cnt = 0 Then
            Call error_disp(4)
            cmb_mago_oya = 1
            Exit Function
        End If
    End Function


    ''' <summary>
    ''' Reloads the minor table and copies its row count into data_l_cnt, the bound used by
    ''' Listv_mago_hyj, ChkLB_mago_hyj and add_task_mago_update.
    ''' </summary>
    Private Function tbl_mago_load() As Integer
        Dim mago_flg As Integer
        Call task_L_file_load()
        Dl_now_no = Dl_task_cnt

        ' With no rows, data_l_cnt keeps its previous value, and the list is redrawn from that
        ' value before returning.
        If Dl_task_cnt = 0 Then
            Call Listv_mago_hyj()
            ' mago_flg is never assigned, so this compares 0 with 1 and gets False, which converts
            ' to 0; both paths of this function return 0.
            tbl_mago_load = (mago_flg = 1)
            Exit Function
        End If
        data_l_cnt = Dl_task_cnt
    End Function


    ''' <summary>
    ''' Swaps the checklist for a two-column list of every minor code (column 3) and name (column 4)
    ''' in data_l.
    ''' </summary>
    Private Sub Listv_mago_hyj()
        Dim i As Integer

        ChkLB_mago.Visible = False : ChkLB_mago.Enabled = False
        Label5.Text = "小項目名設定確認リスト"

        Dim left_s As Integer = LT_VW_X : Dim top_s As Integer = LT_VW_Y
        Listv_mago.Clear()
        With Listv_mago
            .View = View.SmallIcon : .Enabled = True : .Visible = True
            .GridLines = True
            .Width = LT_VW_W : .Height = LT_VW_H
            .Location = New Point(left_s, top_s)
            .BackColor = Color.White
        End With

        Dim work1 As String
        Dim work2 As String

        With Listv_mago
            ' This second Clear also removes the columns, so the two Details columns are rebuilt
            ' on each call rather than appended.
            .Clear()
            .View = View.Details
            .Columns.Add("小項目ｺｰﾄﾞ", 80, HorizontalAlignment.Left)
            .Columns.Add("                        小項目名", 317, HorizontalAlignment.Left)
        End With
        For i = 0 To data_l_cnt - 1
            work1 = data_l(i, 3) : work2 = data_l(i, 4)
            ' The second argument of Items.Add is an image index, not a position; Items(i) lines
            ' up with row i only because the list was just cleared.
            Listv_mago.Items.Add(work1, i) : Listv_mago.Items(i).SubItems.Add(work2)
        Next
    End Sub

    ''' <summary>
    ''' Copies every data_m row whose column 2 equals code into a scratch array, then rebuilds
    ''' add_data_m from it, keeping only the columns named in def_tbl_m. Row 0 then holds the
    ''' selected middle row that ChkLB_mago_hyj and add_task_mago_update read.
    ''' </summary>
    Private Sub add_task_mago(ByVal code As String)
        Dim j As Integer
        Dim lp1 As Integer
        Dim lp2 As Integer
        Dim work_key As String
        Dim sect As Integer
        Dim add_sect As Integer
        add_sect = 2
        ' sect sizes both arrays, and the copy loop writes one row per match, so sect has to cover
        ' the number of matching rows.
        sect = file_sect_cnt_get(code, 3, add_sect)

        ' VB array bounds are inclusive, so chg_d has sect+1 rows and 25 columns, 0 through 24.
        Dim chg_d(sect, 24) As String
        Dim a_cnt As Integer : a_cnt = 0

        For j = 0 To Dm_task_cnt - 1
            work_key = data_m(j, add_sect)

            If StrComp(code, work_key) = 0 Then
                chg_d(a_cnt, 0) = data_m(j, 0) : chg_d(a_cnt, 1) = data_m(j, 1)
                chg_d(a_cnt, 2) = data_m(j, 2) : chg_d(a_cnt, 3) = data_m(j, 3)
                chg_d(a_cnt, 4) = data_m(j, 4) : chg_d(a_cnt, 5) = data_m(j, 5)
                chg_d(a_cnt, 6) = data_m(j, 6) : chg_d(a_cnt, 7) = data_m(j, 7)
                chg_d(a_cnt, 8) = data_m(j, 8) : chg_d(a_cnt, 9) = data_m(j, 9)
                chg_d(a_cnt, 10) = data_m(j, 10) : chg_d(a_cnt, 11) = data_m(j, 11)
                chg_d(a_cnt, 12) = data_m(j, 12) : chg_d(a_cnt, 13) = data_m(j, 13)
                chg_d(a_cnt, 14) = data_m(j, 14) : chg_d(a_cnt, 15) = data_m(j, 15)
                chg_d(a_cnt, 16) = data_m(j, 16) : chg_d(a_cnt, 17) = data_m(j, 17)
                chg_d(a_cnt, 18) = data_m(j, 18) : chg_d(a_cnt, 19) = data_m(j, 19)
                chg_d(a_cnt, 20) = data_m(j, 20) : chg_d(a_cnt, 21) = data_m(j, 21)
                chg_d(a_cnt, 22) = data_m(j, 22) : chg_d(a_cnt, 23) = data_m(j, 23)
                chg_d(a_cnt, 24) = data_m(j, 24)
                a_cnt = a_cnt + 1
            End If
        Next

        Dim tbl_no As Integer
        Dim add_d As String
        ' ReDim without Preserve drops what add_data_m held, so slot values from an earlier
        ' selection cannot carry into this one.
        ReDim add_data_m(sect, 24)
        For lp1 = 0 To sect - 1
            For lp2 = 0 To 24
                ' Source and target use the same column number tbl_no, so columns not named in
                ' def_tbl_m stay Nothing in add_data_m.
                tbl_no = CInt(def_tbl_m(lp2))
                add_d = chg_d(lp1, tbl_no)
                add_data_m(lp1, tbl_no) = add_d
            Next
        Next
    End Sub

    ''' <summary>
    ''' Minor-tier counterpart of ChkLB_ko_hyj: it lists every data_l row as "code：name" and checks
    ''' those whose code is in one of the middle's link slots, read from add_data_m row 0 as filled
    ''' by add_task_mago.
    ''' </summary>
    Private Sub ChkLB_mago_hyj()
        Dim j As Integer
        Dim tno As Integer
        Dim i As Integer
        Dim code As String
        Dim name As String
        Dim add_code As String

        Listv_mago.Visible = False : Listv_mago.Enabled = False
        Label5.Text = "中項目と連結する小項目選択リスト"

        Dim left_s As Integer = LT_VW_X : Dim top_s As Integer = LT_VW_Y
        With ChkLB_mago
            .Enabled = True : .Visible = True
            .Width = LT_VW_W : .Height = LT_VW_H
            .Location = New Point(left_s, top_s)
            .BackColor = Color.White : .CheckOnClick = True
        End With
        ChkLB_mago.Items.Clear()

        ' Items are added in data_l order after Clear, so item index i is also the data_l row,
        ' which add_task_mago_update uses to turn checked indices back into codes.
        For i = 0 To data_l_cnt - 1
            code = data_l(i, 3)
            name = data_l(i, 4)
            ChkLB_mago.Items.Add(code & "：" & name)
            For j = DEF_KNO_S To DEF_KNO_E
                tno = CInt(def_tbl_m(j))
                add_code = add_data_m(0, tno)
                If StrComp(add_code, code) = 0 Then
                    ChkLB_mago.SetItemChecked(i, True)
                End If
            Next
        Next
    End Sub

#End Region
#Region "-------------- 小項目 --------------"

    ''' <summary>
    ''' Splits the chosen "code：name" entry by position: the first 5 characters are the code and
    ''' everything after the 6th is the name, so codes must be exactly five characters. For example,
    ''' a 12-character entry gives the code from characters 1–5 and the name from Right(entry, 6),
    ''' characters 7–12.
    ''' </summary>
    Private Sub cmbmago_oya_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbmago_oya.SelectedIndexChanged
        Dim mago_oya_idex_s As String
        Dim d_name As String
        Dim c_name As String
        Dim c_code As String
        d_name = Trim(cmbmago_oya.SelectedItem())
        mago_oya_idex_s = CStr(cmbmago_oya.SelectedIndex)
        Dim c As Integer = d_name.Length
        c_code = Strings.Left(d_name, 5)
        c_name = Strings.Right(d_name, c - 6)
        Dim errs As Integer

        mago_oya_code = c_code : mago_oya_name = c_name
        mago_oya_idex = Val(mago_oya_idex_s)
        ' The middle combo is enabled only if cmb_mago_ko found at least one middle; otherwise it
        ' keeps whatever state btn_mago_chk last gave it.
        errs = cmb_mago_ko()
        If errs = 0 Then
            Call btn_mago_chk(2)
        End If
    End Sub


    ''' <summary>
    ''' Lists the middles that the selected major links to and whose flag column 4 is 1. It returns
    ''' 1 after error 4 when none qualify, and 0 by default otherwise.
    ''' </summary>
    Private Function cmb_mago_ko() As Integer
        Dim errs As Integer
        Dim work As String
        Dim work1 As String
        Dim work2 As Integer
        Dim kmk_no As Integer
        Dim lpx As Integer
        Dim lpy As Integer

        cmbmago_ko.Items.Clear()

        Dim oya_code As String
        Dim sect As Integer
        Dim key_sect As Integer
        oya_code = mago_oya_code
        key_sect = 1
        ' sect comes from file_sect_cnt_get for this major code and bounds both the copy into
        ' chg_d and the outer loop below.
        sect = file_sect_cnt_get(oya_code, 2, key_sect)

        ' chg_d rows that no major filled stay Nothing, which StrComp treats as equal to "", so
        ' their slots are skipped in the second pass.
        Dim chg_d(sect, 30) As String
        Dim a_cnt As Integer
        a_cnt = 0

        '項目テーブルより該当データ抽出
        For kmk_no = 0 To Dt_task_cnt - 1
            work = f_task_buf(kmk_no, key_sect)
            If StrComp(oya_code, work) = 0 Then
                chg_d(a_cnt, 0) = f_task_buf(kmk_no, 0)
                chg_d(a_cnt, 1) = f_task_buf(kmk_no, 1)
                chg_d(a_cnt, 2) = f_task_buf(kmk_no, 2)
                chg_d(a_cnt, 3) = f_task_buf(kmk_no, 3)
                chg_d(a_cnt, 4) = f_task_buf(kmk_no, 4)
                chg_d(a_cnt, 5) = f_task_buf(kmk_no, 5)
                chg_d(a_cnt, 6) = f_task_buf(kmk_no, 6)
                chg_d(a_cnt, 7) = f_task_buf(kmk_no, 7)
                chg_d(a_cnt, 8) = f_task_buf(kmk_no, 8)
                chg_d(a_cnt, 9) = f_task_buf(kmk_no, 9)
                chg_d(a_cnt, 10) = f_task_buf(kmk_no, 10)
                chg_d(a_cnt, 11) = f_task_buf(kmk_no, 11)
                chg_d(a_cnt, 12) = f_task_buf(kmk_no, 12)
                chg_d(a_cnt, 13) = f_task_buf(kmk_no, 13)
                chg_d(a_cnt, 14) = f_task_buf(kmk_no, 14)
                chg_d(a_cnt, 15) = f_task_buf(kmk_no, 15)
                chg_d(a_cnt, 16) = f_task_buf(kmk_no, 16)
                chg_d(a_cnt, 17) = f_task_buf(kmk_no, 17)
                chg_d(a_cnt, 18) = f_task_buf(kmk_no, 18)
                chg_d(a_cnt, 19) = f_task_buf(kmk_no, 19)
                chg_d(a_cnt, 20) = f_task_buf(kmk_no, 20)
                chg_d(a_cnt, 21) = f_task_buf(kmk_no, 21)
                chg_d(a_cnt, 22) = f_task_buf(kmk_no, 22)
                chg_d(a_cnt, 23) = f_task_buf(kmk_no, 23)
                chg_d(a_cnt, 24) = f_task_buf(kmk_no, 24)
                chg_d(a_cnt, 25) = f_task_buf(kmk_no, 25)
                chg_d(a_cnt, 26) = f_task_buf(kmk_no, 26)
                chg_d(a_cnt, 27) = f_task_buf(kmk_no, 27)
                chg_d(a_cnt, 28) = f_task_buf(kmk_no, 28)
                chg_d(a_cnt, 29) = f_task_buf(kmk_no, 29)
                chg_d(a_cnt, 30) = f_task_buf(kmk_no, 30)
                a_cnt = a_cnt + 1
            End If
        Next

        Dim add_kmk As String
        Dim tbl_no As Integer
        Dim ko_code As String
        ' a_cnt is reused from here on to count combo entries rather than copied rows.
        a_cnt = 0

        '大項目テーブルより該当データ抽出
        For lpx = 0 To sect - 1
            For tbl_no = DEF_TNO_S To DEF_TNO_E
                kmk_no = CInt(def_tbl_t(tbl_no))
                add_kmk = chg_d(lpx, kmk_no)
                If StrComp(add_kmk, "") <> 0 Then
                    ' errs is reset for each slot, so only a data_m row that matches this slot and
                    ' has flag 1 adds an entry. For example, if the first match has column 4 = 2,
                    ' nothing is added; if a later row with the same code has column 4 = 1, that
                    ' one is listed.
                    errs = 0
                    '中項目テーブルより該当データ抽出
                    For lpy = 0 To data_m_cnt - 1
                        ko_code = data_m(lpy, 2)
                        ' Exit For keeps ko_code and work1 from the matching row, and those become
                        ' the combo entry text. A code that appears in two slots is listed twice.
                        If StrComp(ko_code, add_kmk) = 0 Then
                            work1 = data_m(lpy, 3)
                            work2 = Val(data_m(lpy, 4))
                            If work2 = 1 Then
                                errs = 1
                                Exit For
                            End If
                        End If
                    Next
                    If errs = 1 Then
                        cmbmago_ko.Items.Add(ko_code & "：" & work1)
                        a_cnt = a_cnt + 1
                    End If
                End If
            Next
        Next

        If a_cnt = 0 Then
            Call error_disp(4)
            cmb_mago_ko = 1
            Exit Function
        End If
    End Function

    ''' <summary>
    ''' Parses the entry the same way as the major combo and resolves the record number through
    ''' slct_rcd_no_get. It then loads that middle's link slots with add_task_mago before drawing
    ''' the checklist, which reads them.
    ''' </summary>
    Private Sub cmbmago_ko_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbmago_ko.SelectedIndexChanged
        Dim strCName As String
        Dim c_code As String
        Dim c_name As String
        strCName = Trim(cmbmago_ko.SelectedItem())
        Dim c As Integer = strCName.Length
        c_code = Strings.Left(strCName, 5) : c_name = Strings.Right(strCName, c - 6)
        mago_ko_code = c_code : mago_ko_name = c_name
        ' add_task_mago_update later uses mago_ko_idex both as the data_m row and, plus one, as
        ' the file record number.
        mago_ko_idex = slct_rcd_no_get(mago_ko_code, 1)
        Call add_task_mago(c_code)
        Call ChkLB_mago_hyj()
    End Sub


    ''' <summary>
    ''' Switches controls between browse mode (0: navigation on, GroupBox2 off, code, name and
    ''' CheckBox4 editable) and edit mode (1: navigation off, GroupBox2 on, those inputs locked).
    ''' Any other value changes nothing.
    ''' </summary>
    Private Sub btn_ko_chk(ByVal k_step As Integer)
        Select Case k_step
            Case 0
                btnNew.Enabled = True : btnUpdate.Enabled = True
                btn_add.Enabled = True : btnFirst.Enabled = True
                btnPrev.Enabled = True : btnNext.Enabled = True
                btnLast.Enabled = True : lblPosition.Text = ""
                lblPosition.Enabled = True
                GroupBox2.Enabled = False : txt_KoCode.Enabled = True
                txt_Koname.Enabled = True
                CheckBox4.Enabled = True
            Case 1
                btnNew.Enabled = False : btnUpdate.Enabled = True
                btnFirst.Enabled = False : btnPrev.Enabled = False
                btnNext.Enabled = False : btnLast.Enabled = False
                GroupBox2.Enabled = True : txt_KoCode.Enabled = False
                txt_Koname.Enabled = False : CheckBox4.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Minor-tab counterpart using GroupBox3. Step 2 only enables the middle combo once a major is
    ''' chosen, and step 3 has no effect.
    ''' </summary>
    Private Sub btn_mago_chk(ByVal m_step As Integer)
        Select Case m_step
            Case 0
                btnNew.Enabled = True : btnUpdate.Enabled = True
                btn_add.Enabled = True : btnFirst.Enabled = True
                btnPrev.Enabled = True : btnNext.Enabled = True
                btnLast.Enabled = True : lblPosition.Text = ""
                lblPosition.Enabled = True
                GroupBox3.Enabled = False : txtmago_name.Enabled = True
            Case 1
                btnNew.Enabled = False : btnUpdate.Enabled = True
                btnFirst.Enabled = False : btnPrev.Enabled = False
                btnNext.Enabled = False : btnLast.Enabled = False
                GroupBox3.Enabled = True : cmbmago_ko.Enabled = False
                txtmago_name.Enabled = False
            Case 2
                cmbmago_ko.Enabled = True
            Case 3
        End Select
    End Sub

    ''' <summary>
    ''' Writes the checked minors into the selected middle's link slots and, once the user confirms,
    ''' rewrites that middle's record in the file. It returns the number of checked items either
    ''' way.
    ''' </summary>
    Private Function add_task_mago_update() As Integer
        Dim n As Integer
        Dim sel_count As Integer
        sel_count = ChkLB_mago.CheckedItems.Count '選択した数
        Dim sel_n1 As Integer
        Dim sel_n2 As Integer
        Dim wk_no As String

        n = sel_count
        ' i_n gets sel_count+1 entries, and only 0..sel_count-1 are filled, with checked item
        ' indices in ascending order.
        Dim i_n(sel_count) As String
        For sel_n1 = 0 To sel_count - 1 '選択した数 -１
            sel_n2 = ChkLB_mago.CheckedIndices(sel_n1)
            i_n(sel_n1) = sel_n2
        Next

        Dim add_code As String
        Dim add_tbl As Integer
        Dim add_cnt As Integer
        add_cnt = 0
        ' Checked codes fill the slots in order, and leftover slots get "". For example, with
        ' items 0 and 3 checked and five slots, the slots become data_l(0,3), data_l(3,3), "", "",
        ' "". If more items are checked than there are slots, the extras are dropped.
        For add_tbl = DEF_KNO_S To DEF_KNO_E
            wk_no = def_tbl_m(add_tbl)
            If sel_count = 0 Then
                add_data_m(0, CInt(wk_no)) = ""
            Else
                If add_cnt <= sel_count - 1 Then
                    sel_n2 = CInt(i_n(add_cnt))
                    add_code = data_l(sel_n2, 3)
                    add_data_m(0, CInt(wk_no)) = add_code
                Else
                    add_data_m(0, CInt(wk_no)) = ""
                End If
            End If
            add_cnt = add_cnt + 1
        Next

        ' The slots in add_data_m are already changed when No is chosen; only the file write is
        ' skipped.
        If MsgBox("内容を保存しますか？", MsgBoxStyle.YesNo, Msg_titl) = MsgBoxResult.No Then
            add_task_mago_update = n
            Exit Function
        End If

        '項目テーブルの書き込み処理
        fileName = exfolder & TBL_task_m
        ' Random mode uses fixed-length records of Len(f_task_M), and record numbers start at 1,
        ' so data row mago_ko_idex maps to record mago_ko_idex + 1.
        FileOpen(fileNo, fileName, OpenMode.Random, , , Len(f_task_M))
        ' Reading the record first means any field not assigned below keeps its stored value when
        ' the record is written back.
        FileGet(fileNo, f_task_M, mago_ko_idex + 1)

        Dim nxx As Integer : nxx = mago_ko_idex
        f_task_M.rcd_no = data_m(nxx, 0) : f_task_M.task_code = data_m(nxx, 1)
        f_task_M.task_M_code = data_m(nxx, 2) : f_task_M.task_M_name = data_m(nxx, 3)
        f_task_M.task_M_flag = data_m(nxx, 4)
        ' The slots come from fixed columns 5–24 of add_data_m row 0 and go into task_l_no1
        ' through task_l_no20, independent of def_tbl_m.
        f_task_M.task_l_no1 = add_data_m(0, 5)
        f_task_M.task_l_no2 = add_data_m(0, 6)
        f_task_M.task_l_no3 = add_data_m(0, 7)
        f_task_M.task_l_no4 = add_data_m(0, 8)
        f_task_M.task_l_no5 = add_data_m(0, 9)
        f_task_M.task_l_no6 = add_data_m(0, 10)
        f_task_M.task_l_no7 = add_data_m(0, 11)
        f_task_M.task_l_no8 = add_data_m(0, 12)
        f_task_M.task_l_no9 = add_data_m(0, 13)
        f_task_M.task_l_no10 = add_data_m(0, 14)
        f_task_M.task_l_no11 = add_data_m(0, 15)
        f_task_M.task_l_no12 = add_data_m(0, 16)
        f_task_M.task_l_no13 = add_data_m(0, 17)
        f_task_M.task_l_no14 = add_data_m(0, 18)
        f_task_M.task_l_no15 = add_data_m(0, 19)
        f_task_M.task_l_no16 = add_data_m(0, 20)
        f_task_M.task_l_no17 = add_data_m(0, 21)
        f_task_M.task_l_no18 = add_data_m(0, 22)
        f_task_M.task_l_no19 = add_data_m(0, 23)
        f_task_M.task_l_no20 = add_data_m(0, 24)
        FilePut(fileNo, f_task_M, mago_ko_idex + 1)
        FileClose(fileNo)
        ' The middle table is reloaded only after FileClose, once the write has completed.
        tbl_ko_load()


        MsgBox("保存しました", MsgBoxStyle.OKOnly, Msg_titl)

        add_task_mago_update = n
    End Function

#End Region
    ''' <summary>
    ''' Copies the three tables into tree_oya, tree_ko and tree_mago for treeView_disp, keeping
    ''' codes, names, flags and link slots at their original column numbers. An empty major table,
    ''' or a load result of 1, stops early and leaves the later arrays as they were.
    ''' </summary>
    Private Sub all_task_load()
        Dim i As Integer
        Dim tno As Integer
        Dim work1 As String
        Dim edit As String
        Dim name As String
        Dim work2 As String
        Dim tno1 As Integer
        Dim tno2 As Integer
        Dim rtn As Integer

        Call task_file_load()
        tno2 = Dt_task_cnt
        If tno2 = 0 Then
            Exit Sub
        End If
        ' Each ReDim discards the previous tree data, so the arrays are rebuilt from scratch on
        ' every call.
        ReDim tree_oya(tno2, 30)
        tree_oya_cnt = tno2

        If tno2 > 0 Then
            For i = 0 To tno2 - 1
                work1 = f_task_buf(i, 1)
                name = f_task_buf(i, 2)
                ' Val followed by storing an Integer into the String array normalizes the flag: "
                ' 1" or "01" becomes "1", which is the value treeView_disp compares against.
                tno = Val(f_task_buf(i, 10))

                tree_oya(i, 1) = work1 : tree_oya(i, 2) = name
                tree_oya(i, 10) = tno

                For tno1 = DEF_TNO_S To DEF_TNO_E
                    tno = CInt(def_tbl_t(tno1))
                    edit = f_task_buf(i, tno)
                    tree_oya(i, tno) = edit
                Next
            Next
        End If

        '●●●●●● （３）中項目テーブルの読み込み処理
        rtn = tbl_ko_load()
        If rtn = 1 Then
            Exit Sub
        End If
        tno2 = Dm_task_cnt
        ReDim tree_ko(tno2, 24)
        tree_ko_cnt = tno2
        If tno2 > 0 Then
            For i = 0 To tno2 - 1
                work1 = data_m(i, 1) : work2 = data_m(i, 2) : name = data_m(i, 3)
                ' The same normalization applies to the middle flag in column 4, which
                ' treeView_disp tests for "1".
                tno = Val(data_m(i, 4))

                tree_ko(i, 1) = work1 : tree_ko(i, 2) = work2 : tree_ko(i, 3) = name
                tree_ko(i, 4) = tno
                For tno1 = DEF_KNO_S To DEF_KNO_E
                    tno = CInt(def_tbl_m(tno1))
                    edit = data_m(i, tno)
                    tree_ko(i, tno) = edit
                Next
            Next
        End If

        '●●●●●● （４）小項目テーブルの読み込み処理
        rtn = tbl_mago_load()
        If rtn = 1 Then
            Exit Sub
        End If
        tno2 = Dl_task_cnt
        ' Only columns 1–4 are kept; treeView_disp reads column 3 as the minor code and column 4
        ' as its name.
        ReDim tree_mago(tno2, 5)
        tree_mago_cnt = tno2
        If tno2 > 0 Then
            For i = 0 To tno2 - 1
                work1 = data_l(i, 1)
                work2 = data_l(i, 2)
                name = data_l(i, 3)
                edit = data_l(i, 4)

                tree_mago(i, 1) = work1
                tree_mago(i, 2) = work2
                tree_mago(i, 3) = name
                tree_mago(i, 4) = edit
            Next
        End If
    End Sub
#Region "------------ treeVIEw 表示 ---------------"

    ''' <summary>
    ''' Builds the major, middle and minor tree. Children appear only when the parent's flag column
    ''' is 1 (連結); 2 means not linked and hides them.
    ''' </summary>
    Private Sub treeView_disp()

        Dim c As Integer = 0
        Dim ii As Integer
        Dim i As Integer
        Dim j As Integer
        Dim h As Integer
        Dim code As String
        Dim w1 As String
        Dim w2 As String
        Dim name As String
        Dim z1 As Boolean
        Dim z3 As Boolean
        Dim w3 As String
        Dim w4 As String
        Dim w5 As String
        Dim w6 As String

        ' Every node is rebuilt from the tree arrays, so all_task_load has to run first or the
        ' tree shows the arrays' older contents.
        Treev_v4.Nodes.Clear()
        For i = 0 To tree_oya_cnt - 1
            Dim oya_node As New TreeNode
            w1 = tree_oya(i, 1) & ":" & tree_oya(i, 2)
            oya_node.Text = w1
            Treev_v4.Nodes.Add(oya_node)
            z1 = (tree_oya(i, 10) = "1")
            If z1 = True Then
                For ii = DEF_TNO_S To DEF_TNO_E
                    code = def_tbl_t(ii)
                    w3 = tree_oya(i, CInt(code))
                    If StrComp(w3, "") <> 0 Then
                        ' Every middle row whose column 2 equals the slot code gets a node, so
                        ' duplicate codes produce duplicate nodes; each slot does a linear search.
                        For j = 0 To tree_ko_cnt - 1
                            w4 = tree_ko(j, 2)
                            If StrComp(w3, w4) = 0 Then
                                name = tree_ko(j, 3)
                                Dim ko_node As New TreeNode
                                w1 = w4 & ":" & name
                                ko_node.Text = w1
                                oya_node.Nodes.Add(ko_node)
                                z3 = (tree_ko(j, 4) = "1")
                                If z3 = True Then
                                    For c = DEF_KNO_S To DEF_KNO_E
                                        code = def_tbl_m(c)
                                        w5 = tree_ko(j, CInt(code))
                                        If StrComp(w5, "") <> 0 Then
                                            ' Minors are matched by column 3 the same way, and
                                            ' each match adds a "code:name" child under the middle
                                            ' node.
                                            For h = 0 To tree_mago_cnt - 1
                                                w2 = tree_mago(h, 3)
                                                If StrComp(w5, w2) = 0 Then
                                                    w6 = tree_mago(h, 4)
                                                    Dim mago_node As New TreeNode
                                                    w1 = w2 & ":" & w6
                                                    mago_node.Text = w1
                                                    ko_node.Nodes.Add(mago_node)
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
        ' All levels are shown expanded after each rebuild.
        Treev_v4.ExpandAll()
    End Sub

#End Region
    ''' <summary>
    ''' Only sets the separator used by FullPath; a minor node's FullPath then reads
    ''' "major:name&gt;&gt;&gt;&gt;middle:name&gt;&gt;&gt;&gt;minor:name". Setting it on every
    ''' selection has the same effect as setting it once.
    ''' </summary>
    Private Sub Treev_v4_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles Treev_v4.AfterSelect
        Treev_v4.PathSeparator = ">>>>"
    End Sub

    ''' <summary>
    ''' On OK, shows the chosen colour on Label7 and stores its R, G and B bytes (0–255) in
    ''' input_rgb. Cancel leaves everything unchanged.
    ''' </summary>
    Private Sub btn_color_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_color.Click
        If ColorDialog1.ShowDialog() = DialogResult.OK Then
            Label7.BackColor = ColorDialog1.Color
            input_rgb(DEF_RED) = ColorDialog1.Color.R
            input_rgb(DEF_GREEN) = ColorDialog1.Color.G
            input_rgb(DEF_BULE) = ColorDialog1.Color.B
            new_clik = 0
        End If
    End Sub

End Class
