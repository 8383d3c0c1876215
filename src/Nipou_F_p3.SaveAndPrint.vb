' Turns the edits made on the form's rows into pending file operations, writes them to the job
' file, and prints the form. update_data_chk compares each row in Idata_buf against Idata_dmybuf
' and the slct_*_buf selections. It stores an operation code (1 add, 2 change, 3 delete) and a
' record number in columns 1 and 2 of update_buf, and update_data_set and memo_set fill the
' remaining columns. Database_set then validates the selections, asks for confirmation and sends
' each row to Data_set_new, Data_set_chg or Data_set_del by that code, then reloads the file. The
' buffers and counters are shared fields of the partial class, and Database_set reads only
' update_buf, so update_buf must already be built when it runs.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing

Partial Public Class Nipou_F_p3
	Inherits System.Windows.Forms.Form

    '------------------------------------------------------------------------------------------
    '
	'------------------------------------------------------------------------------------------
	'------------------------------------------------------------------------------------------
    '------------------------------------------------------------------------------------------
	'
    Public Sub update_data_chk()
        ' Builds the pending operation for each of rows 0 through 15. Each row gets four codes
        ' from 0 to 4 by the same scheme: 0 if both sides are empty, 1 if only the second is set,
        ' 2 if both are set but differ, 3 if only the first is set, and 4 if both are set and
        ' equal. Only the task code comparison (inp_mode) chooses the operation; the end time,
        ' start time and memo codes refine mode 4.
        Dim idx As Integer
        Dim dmy_s2, dmy_s4, dmy_memo As String
        Dim inp_mode, end_chg, s_chg, memo_chg As Integer
        Dim mx_s As String
        Dim ims, imt, ime As String
        Dim c1, C2, c3 As String
        Dim imst As Integer
        '
        idx = 0
        Do  '念の為一応
            ' Column 4 is the task code, which is written to task_code on save; Idata_buf is the
            ' first side of the comparison and Idata_dmybuf the second.
            c1 = Idata_buf(idx, 4)
            C2 = Idata_dmybuf(idx, 4)
            If c1 <> "" Then
                If C2 = "" Then
                    inp_mode = 3
                Else
                    If c1 = C2 Then
                        inp_mode = 4
                    Else
                        inp_mode = 2
                    End If
                End If
            Else
                If C2 = "" Then
                    inp_mode = 0
                Else
                    inp_mode = 1
                End If
            End If
            '
            ime = Idata_buf(idx, 10)
            ' End time: Idata_buf column 10 is compared against the selected end time in
            ' slct_e_buf.
            c3 = slct_e_buf(idx, 1)
            If ime <> "" Then
                If c3 = "" Then
                    end_chg = 3
                Else
                    If ime = c3 Then
                        end_chg = 4
                    Else
                        end_chg = 2
                    End If
                End If
            Else
                If c3 = "" Then
                    end_chg = 0
                Else
                    end_chg = 1
                End If
            End If
            '
            ims = Idata_buf(idx, 9)
            ' Start time: Idata_buf column 9 is compared against slct_s_buf, reusing C2.
            C2 = slct_s_buf(idx, 1)
            If ims <> "" Then
                If C2 = "" Then
                    s_chg = 3
                Else
                    If ims = C2 Then
                        s_chg = 4
                    Else
                        s_chg = 2
                    End If
                End If
            Else
                If C2 = "" Then
                    s_chg = 0
                Else
                    s_chg = 1
                End If
            End If
            '
            imt = Idata_buf(idx, 12)
            ' For the first side, the memo code uses the memo flag in column 17 rather than the
            ' memo text; Val gives 0 for an empty flag. memo_set runs first so that Idata_dmybuf
            ' column 12 holds the text box's current trimmed memo.
            imst = Val(Idata_buf(idx, 17))
            Call memo_set(idx)
            dmy_memo = Idata_dmybuf(idx, 12)
            '
            If imst <> 0 Then
                If dmy_memo = "" Then
                    memo_chg = 3
                Else
                    If imt = dmy_memo Then
                        memo_chg = 4
                    Else
                        memo_chg = 2
                    End If
                End If
            Else
                If dmy_memo = "" Then
                    memo_chg = 0
                Else
                    memo_chg = 1
                End If
            End If
            '
            update_buf(idx, 1) = ""
            update_buf(idx, 2) = ""
            ' Example: a task code empty in Idata_buf but set in Idata_dmybuf gives mode 1. If
            ' Idata_dmybuf column 1 is also empty, this is a new record (operation 1); otherwise
            ' the operation and record number already stored there are kept.
            Select Case inp_mode
                Case 0  '0000   未入力のまま or 入力した後取消
                    update_buf(idx, 1) = ""
                    update_buf(idx, 2) = ""
                    Call memo_set(idx)  '全クリアのみ
                Case 1  '0001   追加入力
                    mx_s = Idata_dmybuf(idx, 1)
                    If mx_s = "" Then
                        update_buf(idx, 1) = 1
                        update_buf(idx, 2) = ""
                        Call update_data_set(idx)
                    Else
                        update_buf(idx, 1) = mx_s
                        dmy_s2 = Idata_dmybuf(idx, 2)
                        update_buf(idx, 2) = dmy_s2
                        Call update_data_set(idx)
                    End If
                Case 2  '0010   変更
                    ' Changes and deletions overwrite an existing record, so column 2 carries its
                    ' record number, here taken from Idata_buf.
                    update_buf(idx, 1) = 2
                    dmy_s4 = Idata_buf(idx, 2)
                    update_buf(idx, 2) = dmy_s4
                    Call update_data_set(idx)
                Case 3  '0011   取消
                    update_buf(idx, 1) = 3
                    dmy_s4 = Idata_buf(idx, 2)
                    update_buf(idx, 2) = dmy_s4
                    Call update_data_set(idx)
                Case 4  '0100   修正
                    ' With the task code unchanged, the row becomes a change when the end time has
                    ' changed, else when the start time has changed, else on a memo code of 1 to
                    ' 3; any other combination leaves the row without an operation.
                    Select Case end_chg
                        Case 2  '終了時間に変更あり
                            update_buf(idx, 1) = 2
                            dmy_s4 = Idata_buf(idx, 2)
                            update_buf(idx, 2) = dmy_s4
                            Call update_data_set(idx)
                            '
                        Case 4  '終了時間に変更なし
                            Select Case s_chg
                                Case 2  '開始時間に変更あり
                                    update_buf(idx, 1) = 2
                                    dmy_s4 = Idata_buf(idx, 2)
                                    update_buf(idx, 2) = dmy_s4
                                    Call update_data_set(idx)
                                Case 4  '開始時間に変更なし
                                    Select Case memo_chg   '3/12
                                        Case 1  'メモが新たに入力された場合
                                            ' The memo cases take the record number from
                                            ' Idata_dmybuf column 2 rather than from Idata_buf.
                                            update_buf(idx, 1) = 2
                                            dmy_s4 = Idata_dmybuf(idx, 2)
                                            update_buf(idx, 2) = dmy_s4
                                            Call update_data_set(idx)
                                        Case 2  'メモ内容が変更された場合
                                            update_buf(idx, 1) = 2
                                            dmy_s4 = Idata_dmybuf(idx, 2)
                                            update_buf(idx, 2) = dmy_s4
                                            Call update_data_set(idx)
                                        Case 3  'メモ有りの状態から取消しメモがなしになった
                                            update_buf(idx, 1) = 2
                                            dmy_s4 = Idata_dmybuf(idx, 2)
                                            update_buf(idx, 2) = dmy_s4
                                            Call update_data_set(idx)
                                    End Select
                                    '
                            End Select
                    End Select
                    '
            End Select
            '
            idx = idx + 1
        Loop While idx <= 15
        '
    End Sub
    '
    Public Sub memo_set(ByVal idx As Integer)
        ' Copies the row's memo text box into Idata_dmybuf (text in column 12, flag "1" or "0" in
        ' column 17) and, depending on the row's state, refreshes its update_buf entry. The memo
        ' box is located through txtno_tbl_set with TXT_MEMO, and textboxArray is refilled on
        ' every call.
        Dim memo_buf As String
        textboxArray = GetControlArrayByName(Me, "TextBox")
        Dim txt_idx As Integer = Me.txtno_tbl_set(TXT_MEMO, idx)
        '
        memo_buf = Trim(textboxArray(txt_idx).Text)
        If memo_buf = "" Then
            Idata_dmybuf(idx, 17) = "0"
        Else
            Idata_dmybuf(idx, 17) = "1"
        End If
        Idata_dmybuf(idx, 12) = memo_buf
        '
        Dim iet, ims, t, ml As String
        t = Idata_dmybuf(idx, 4)
        ims = Idata_dmybuf(idx, 9)
        iet = Idata_dmybuf(idx, 10)
        Dim oldt, mx_s As String
        ' With no task code and no end time, a memo that differs from Idata_buf column 12 still
        ' produces an update. In that case the start time is cleared in both Idata_dmybuf and
        ' slct_s_buf before update_data_set copies it. With an end time, the update is made only
        ' when column 1 already holds an operation.
        If t = "" Then
            If iet = "" Then
                oldt = Trim(Idata_buf(idx, 12))
                If oldt <> memo_buf Then
                    Call Update_data_Subset(idx)
                    ' The operation and record number are taken as they stand in Idata_dmybuf
                    ' columns 1 and 2 after Update_data_Subset has run.
                    update_buf(idx, 1) = Idata_dmybuf(idx, 1)
                    '
                    ml = Idata_dmybuf(idx, 2)
                    update_buf(idx, 2) = ml
                    Idata_dmybuf(idx, 9) = ""
                    slct_s_buf(idx, 1) = ""
                    Call update_data_set(idx)
                End If
            Else
                mx_s = Idata_dmybuf(idx, 1)
                If mx_s <> "" Then
                    Call Update_data_Subset(idx)
                    update_buf(idx, 1) = Idata_dmybuf(idx, 1)
                    '
                    ml = Idata_dmybuf(idx, 2)
                    update_buf(idx, 2) = ml
                    Call update_data_set(idx)
                End If
            End If
        Else    'terminの変更
            ' With a task code present, the row is refreshed only when Idata_dmybuf column 1
            ' already holds an operation; an empty column 1 leaves update_buf unchanged here.
            mx_s = Idata_dmybuf(idx, 1)
            If mx_s <> "" Then
                Call Update_data_Subset(idx)
                update_buf(idx, 1) = Idata_dmybuf(idx, 1)
                '
                ml = Idata_dmybuf(idx, 2)
                update_buf(idx, 2) = ml
                Call update_data_set(idx)
            End If
        End If
        '
    End Sub
    '
    Public Sub update_data_set(ByVal idx As Integer)
        ' Copies every field except the operation and record number, which the callers set in
        ' columns 1 and 2. Task name, start time and end time (columns 7, 9 and 10) come from the
        ' slct_*_buf selections, and the rest come from Idata_dmybuf.
        update_buf(idx, 3) = Idata_dmybuf(idx, 3)
        update_buf(idx, 6) = Idata_dmybuf(idx, 6)
        update_buf(idx, 5) = Idata_dmybuf(idx, 5)
        update_buf(idx, 8) = Idata_dmybuf(idx, 8)
        update_buf(idx, 4) = Idata_dmybuf(idx, 4)
        update_buf(idx, 7) = slct_t_buf(idx, 1)
        update_buf(idx, 9) = slct_s_buf(idx, 1)
        update_buf(idx, 10) = slct_e_buf(idx, 1)
        update_buf(idx, 11) = Idata_dmybuf(idx, 11)
        update_buf(idx, 17) = Idata_dmybuf(idx, 17)
        update_buf(idx, 12) = Idata_dmybuf(idx, 12)
        update_buf(idx, 13) = Idata_dmybuf(idx, 13)
        update_buf(idx, 14) = Idata_dmybuf(idx, 14)
        update_buf(idx, 15) = Idata_dmybuf(idx, 15)
        update_buf(idx, 16) = Idata_dmybuf(idx, 16)
    End Sub
	'
	Private Sub Database_set()
		' Saves all pending rows after three gates: validation, a Yes/No confirmation, and save_on
		' being 1. Failing any gate returns before the file is opened.
		Dim i, cdep, cnt As Integer
		Dim e_flg As Integer
        Dim lcode As String
        '
        e_flg = input_err_chk()
        ' Codes 0 and 1 from input_err_chk both pass; only an incomplete row (2) or a missing name
        ' selection (3) stops the save.
        Select Case e_flg
            Case 2
                MsgBox("未入力項目があります", , Msg_titl)
                Call err_posi_srch()
                Exit Sub
            Case 3
                MsgBox("氏名が選択されていません", , Msg_titl)
                ComboBox1.Select()
                Exit Sub
        End Select
		'
		If MsgBox("これまでの修正内容を保存しますか？", MsgBoxStyle.YesNo, Msg_titl) = MsgBoxResult.No Then
			Lbl_year.Select()
			Exit Sub
		End If
        If save_on <> 1 Then
            MsgBox("デバッグチェックメッセージ", , Msg_titl)
            Exit Sub
        End If
        textboxArray = GetControlArrayByName(Me, "TextBox")
        For i = 0 To MAX_LINE - 1
            ' Val turns an empty operation into 0, so rows with nothing pending fall through the
            ' Select untouched.
            cdep = Val(update_buf(i, 1))
            Select Case cdep
                Case 1
                    Call Data_set_new(i)
                Case 2
                    Call Data_set_chg(i)
                Case 3
                    Call Data_set_del(i)
            End Select
        Next i
        MsgBox("ファイルに登録しました", , Msg_titl)
        '
        lcode = load_Ncode
        Lbl_year.Select()
        Call job_file_load()
        cnt = DB_job_cnt - 1
        If cnt = -1 Then Exit Sub
        '
        Call job_name_day_get(lcode)
        Call home_clr()
        Call load_data_sub()
        '
	End Sub
	'
	Public Function input_err_chk() As Integer
        ' Returns 3 when Slct_Name(0,0) is 0; otherwise it scans the rows. A row with a task needs
        ' both end and start times, and a row without a task must have no end time; otherwise it
        ' returns 2 and sets err_position to that row. Example: task and end set with start empty
        ' gives 2. With no error, the result is the last row's status, 0 if filled or 1 if empty.
        ' A start time alone, with no task or end, counts as empty.
        Dim i As Integer
        Dim c1, c2, c3 As String
        If Slct_Name(0, 0) = 0 Then
            input_err_chk = 3
            Exit Function
        End If
        '
		For i = 0 To MAX_LINE - 1
            input_err_chk = 0
            c3 = slct_t_buf(i, 1)
            If c3 <> "" Then
                c2 = slct_e_buf(i, 1)
                If c2 <> "" Then
                    c1 = slct_s_buf(i, 1)
                    If c1 <> "" Then
                        input_err_chk = 0
                    Else
                        input_err_chk = 2
                    End If
                Else
                    input_err_chk = 2
                End If
            Else
                c2 = slct_e_buf(i, 1)
                If c2 <> "" Then
                    input_err_chk = 2
                Else
                    input_err_chk = 1
                End If
            End If
			'
            If input_err_chk = 2 Then
                err_position = i
                Exit For
            End If
		Next i
		'
	End Function
	'
	Public Sub err_posi_srch()
		' Moves focus to the first missing field of row err_position, assuming seven text boxes
		' per row in textboxArray with start, end and task at offsets 0, 1 and 2. Example: row 3
		' uses boxes 21, 22 and 23. It relies on textboxArray as last filled by
		' GetControlArrayByName.
		Dim e_number As Integer
        Dim c1, c2, C3 As String
        Dim i As Integer
		'
        i = err_position
        e_number = i * 7
        c1 = slct_s_buf(i, 1)
		If c1 = "" Then
			textboxArray(e_number).Select()
			Exit Sub
		End If
        '
        c2 = slct_e_buf(i, 1)
		If c2 = "" Then
			textboxArray(e_number + 1).Select()
			Exit Sub
		End If
        '
        C3 = slct_t_buf(i, 1)
		If C3 = "" Then
			textboxArray(e_number + 2).Select()
			Exit Sub
		End If
        '
	End Sub
	'
	Public Sub Data_set_new(ByVal i As Integer)
		' Appends a record. The file is opened in random mode with records of Len(f_job) bytes,
		' and the record is written at position DB_job_cnt + 1, one past the last, while job_no is
		' set from job_rcd_cnt + 1. Example: with DB_job_cnt at 40, the record goes to position
		' 41.
		fileName = exfolder & TBL_job
		FileOpen(fileNo, fileName, OpenMode.Random, OpenAccess.Default, OpenShare.Default, Len(f_job))
		f_job.job_no = job_rcd_cnt + 1
		f_job.staff_code = update_buf(i, 3)
		f_job.task_code = update_buf(i, 4)
		f_job.grup_code = update_buf(i, 5)
		f_job.staff_name = update_buf(i, 6)
		f_job.task_name = update_buf(i, 7)
		f_job.inp_day = update_buf(i, 8)
        f_job.inp_stime = update_buf(i, 9)
        f_job.inp_etime = update_buf(i, 10)
        f_job.inp_time = update_buf(i, 11)
        f_job.inp_memo_f = update_buf(i, 17)
		f_job.inp_memo = update_buf(i, 12)
        f_job.task_M_code = update_buf(i, 13)
        f_job.task_M_name = update_buf(i, 14)
        f_job.task_L_code = update_buf(i, 15)
        f_job.task_L_name = update_buf(i, 16)
        '
		FilePut(fileNo, f_job, DB_job_cnt + 1)
		'
		FileClose(fileNo)
		' Both counters advance and the operation is cleared in update_buf and Idata_dmybuf, so a
		' second save does not append the row again.
		DB_job_cnt = DB_job_cnt + 1
        job_rcd_cnt = job_rcd_cnt + 1
        Idata_dmybuf(i, 1) = ""
        update_buf(i, 1) = ""
        '
	End Sub
	'
	Public Sub Data_set_chg(ByVal i As Integer)
		' Overwrites a record in place. Column 2 serves both as job_no and as the record position
		' passed to FilePut, so it must hold a number; CInt raises an error for an empty or
		' non-numeric value.
		fileName = exfolder & TBL_job
		FileOpen(fileNo, fileName, OpenMode.Random, OpenAccess.Default, OpenShare.Default, Len(f_job))
        f_job.job_no = update_buf(i, 2)
		f_job.staff_code = update_buf(i, 3)
		f_job.task_code = update_buf(i, 4)
		f_job.grup_code = update_buf(i, 5)
		f_job.staff_name = update_buf(i, 6)
		f_job.task_name = update_buf(i, 7)
		f_job.inp_day = update_buf(i, 8)
		f_job.inp_stime = update_buf(i, 9)
		f_job.inp_etime = update_buf(i, 10)
        f_job.inp_time = update_buf(i, 11)
        '
        f_job.task_M_code = update_buf(i, 13)
        f_job.task_M_name = update_buf(i, 14)
        f_job.task_L_code = update_buf(i, 15)
        f_job.task_L_name = update_buf(i, 16)
        '
        f_job.inp_memo_f = update_buf(i, 17)
        f_job.inp_memo = update_buf(i, 12)
        '
        FilePut(fileNo, f_job, CInt(update_buf(i, 2)))
		'
		FileClose(fileNo)
		' Clearing the operation keeps a repeated save from rewriting the same record.
		Idata_dmybuf(i, 1) = ""
        update_buf(i, 1) = ""
        '
	End Sub
	'
	Public Sub Data_set_del(ByVal idx As Integer)
        Dim j As Integer
        'ファイルポインタはjobno.
		fileName = exfolder & TBL_job
		FileOpen(fileNo, fileName, OpenMode.Random, OpenAccess.Default, OpenShare.Default, Len(f_job))
		' A deletion rewrites the record at its position with inp_day blank instead of removing it
		' from the file; all other fields keep their update_buf values.
		f_job.job_no = update_buf(idx, 2)
		f_job.staff_code = update_buf(idx, 3)
		f_job.task_code = update_buf(idx, 4)
		f_job.grup_code = update_buf(idx, 5)
		f_job.staff_name = update_buf(idx, 6)
		f_job.task_name = update_buf(idx, 7)
		f_job.inp_day = ""
		f_job.inp_stime = update_buf(idx, 9)
		f_job.inp_etime = update_buf(idx, 10)
        f_job.inp_time = update_buf(idx, 11)
        '
        f_job.task_M_code = update_buf(idx, 13)
        f_job.task_M_name = update_buf(idx, 14)
        f_job.task_L_code = update_buf(idx, 15)
        f_job.task_L_name = update_buf(idx, 16)
        '
        f_job.inp_memo_f = update_buf(idx, 17)
        f_job.inp_memo = update_buf(idx, 12)
        '
        FilePut(fileNo, f_job, CInt(update_buf(idx, 2)))
		'
		FileClose(fileNo)
        '＊＊＊ 経過チェックの為  ＊＊＊
        For j = 0 To 23
            Idata_dmybuf(idx, j) = ""
            update_buf(idx, j) = ""
        Next
        '
	End Sub
	'
    Private Sub mnuPview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPview.Click
        Call PrintPreview()
    End Sub
    '
    Private Sub PrintPreview()
        ' Under Mono the document keeps the controller of the last print, which the preview would
        ' send to the printer: start from a plain one so that the preview puts its own in place.
        PrintDocument1.PrintController = New StandardPrintController
        'ユーザーが明示的に選択できる演習用の各種用紙の設定
        Dim kk As PaperSize
        ' The printer's sizes are searched for A4, and when several entries match, the last one
        ' wins. When none matches, the preview is not shown and a message appears instead.
        Dim myPaperKind As Drawing.Printing.PaperKind = PaperKind.A4
        Dim myPaperSizeSpecified As Boolean = False
        For Each kk In PrintDocument1.PrinterSettings.PaperSizes
            If kk.Kind = myPaperKind Then
                PrintDocument1.DefaultPageSettings.PaperSize = kk
                myPaperSizeSpecified = True
            End If
        Next
        PrintDocument1.DefaultPageSettings.Landscape = True
        '
        Try
            If myPaperSizeSpecified = True Then
                PrintPreviewDialog1.Document = PrintDocument1
                ' The preview dialog opens at 800 by 900 pixels with the page at half size; errors
                ' from the setup or the preview are shown as a message.
                PrintPreviewDialog1.Size = New Size(800, 900)
                PrintPreviewDialog1.PrintPreviewControl.Zoom = 0.5
                PrintPreviewDialog1.ShowDialog()
            Else
                MessageBox.Show("指定の用紙サイズが設定できませんでした。")
            End If

        Catch pe As Exception
            MessageBox.Show(pe.Message)
        End Try
    End Sub
    '
    Private Sub mnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrint.Click
        Call PrintPrint()
    End Sub
    '
    Private Sub PrintPrint()
        ' Under Mono the document keeps the preview's controller, which would print nothing: print
        ' through a plain one.
        PrintDocument1.PrintController = New StandardPrintController
        Try
            ' Unlike the preview, printing goes ahead even when no A4 entry is found, leaving the
            ' page size as it was.
            Dim myPaperKind As Drawing.Printing.PaperKind = PaperKind.A4
            For Each kk As PaperSize In PrintDocument1.PrinterSettings.PaperSizes
                If kk.Kind = myPaperKind Then
                    PrintDocument1.DefaultPageSettings.PaperSize = kk
                End If
            Next
            '
            PrintDocument1.DefaultPageSettings.Landscape = True
            ' Printing runs only when the print dialog returns OK; cancelling keeps the changed
            ' page settings but prints nothing.
            PrintDocument1.DefaultPageSettings.Color = True
            '印刷ダイアログの設定
            PrintDialog1.Document = PrintDocument1
            '印刷を実行
            If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                PrintDocument1.Print()
            End If
        Catch pe As Exception
            MessageBox.Show(pe.Message)
        End Try
    End Sub
	'
End Class
