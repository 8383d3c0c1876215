' Main lets only one copy of the program run, using a named mutex. It then checks files, seeds
' default settings when none are loaded, and checks the staff, group and task data, opening a
' setup dialog for any that is empty, before it runs the main form. A separate trial-period
' routine works through the registry. On its first call it stores an end date 60 days ahead. On
' later calls it totals the days left and shows them in a message box. The module-level date
' fields carry values from period_main into samp_day_chk, so period_main must set ld_day and
' act_lastday first.
Imports Microsoft.VisualBasic
Imports System
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.Common

Module modexsa_job
    ''' <summary>
    ''' Today's year and zero-padded month and day, as built by period_main; samp_day_chk declares
    ''' locals with the same names that hide these.
    ''' </summary>
    Dim w_yy As String
Dim w_mm As String
Dim w_dd As String

''' <summary>
''' Flag read from the registry; 0, which is also the default when the value is absent, means the
''' trial has not started yet.
''' </summary>
Dim act_f As Integer
Dim ld_day As String    '　体験期間の日付（システム日付）
Dim act_lastday As String
Dim lt_y As String
Dim lt_m As String
Dim lt_d As String
Dim msg_staff As String = "スタッフファイルがありません。"
Dim msg_grup As String = "グループファイルがありません。"
Dim msg_task As String = "大項目ファイルがありません。"
Dim msg_task_m As String = "中項目ファイルがありません。"
Dim msg_task_l As String = "小項目ファイルがありません。"
''' <summary>
''' Joins the staff and group messages when both files are empty.
''' </summary>
Dim msg_conect As String = ControlChars.Cr

    ''' <summary>
    ''' Windows Forms dialogs and message boxes need a single-threaded apartment.
    ''' </summary>
    <STAThread()> _
    Sub Main()
        'アプリケーションの二重起動をチェックするためにミューテックスをメモリに所有する
        Dim sing_app As System.Threading.Mutex = _
                New System.Threading.Mutex(False, System.Windows.Forms.Application.ProductName)
        '二重起動チェック　ミューテックスの所有権を要求する
        If sing_app.WaitOne(0, False) = True Then
            ' dd is fixed at 0, so the Case Else branch is the path that runs.
            Dim dd As Integer
            dd = 0

            Select Case dd
                Case 1
                    '　　　掲示板
                    Exit Select
                Case Else
                    '       週間スケジュール
                    file_umu_chk()
                    init_DB_def_set()
                    ' exfolder is set here, before master_file_chk runs.
                    exfolder = System.Windows.Forms.Application.StartupPath + file_dir

                    master_file_chk()
                    '* 最初の第１
                    Application.Run(New Nipou_F_p3)
                    Exit Select
            End Select
        Else
            '二重起動の場合、メッセージを出して終了
            MsgBox("コウ助_Ｊｒは、二重起動を禁止しています。", , Msg_titl)

        End If
        ' KeepAlive keeps the mutex object reachable until the form has closed, so it cannot be
        ' collected while the program runs; Close then releases the handle.
        GC.KeepAlive(sing_app)
        sing_app.Close()

    End Sub

    '--------------------------------------------------------------
    '　システム_試用期間　_チェック
    '--------------------------------------------------------------
    Private Function period_main() As Integer
        Dim waraku As Integer
        Dim ldatedate As Date
        waraku = 0

        w_yy = CStr(DateAndTime.Today().Year)
        w_mm = CStr(DateAndTime.Today().Month)
        w_dd = CStr(DateAndTime.Today().Day)
        ' Padding makes the month and day two digits, for example month 3 becomes 03, so that
        ' later date strings compare in date order.
        w_mm = w_mm.PadLeft(2, "0"c)
        w_dd = w_dd.PadLeft(2, "0"c)
        ld_day = w_yy & "/" & w_mm & "/" & w_dd
        ldatedate = CDate(ld_day)
        ' CInt of the default "0" gives 0 when no registry value exists, which is treated as the
        ' first run.
        act_f = CInt(GetSetting("RegTest", "allarex", "act_f", CStr(0)))
        If act_f = 0 Then
            SaveSetting("RegTest", "allarex", "act_f", CStr(1))
            ' The end date is today plus 60 days; later code slices the stored text as year at
            ' characters 1–4, month at 6–7 and day as the last two.
            ldatedate = ldatedate.AddDays(60)
            ld_day = CStr(ldatedate)
            SaveSetting("RegTest", "allarex", "act_lastday", ld_day)
            MsgBox("試用期間は、あと　６０日　です。", , Msg_titl)
            file_umu_chk()
        Else
            act_lastday = GetSetting("RegTest", "allarex", "act_lastday", CStr(0))
            lt_y = Left(act_lastday, 4)
            lt_m = Mid(act_lastday, 6, 2)
            lt_d = Right(act_lastday, 2)
            ' samp_day_chk returns 1 when the trial has expired and 0 otherwise.
            waraku = samp_day_chk()
        End If
        period_main = waraku
    End Function

    '--------------------------------------------------------------
    '　試用期間　チェック
    '--------------------------------------------------------------
    Private Function samp_day_chk() As Integer
        Dim agu_orbitM As String
        Dim month_cnt As Integer

        Dim period_startdate As String
        Dim save_staccdate As String

        ' ld_day　　　システムの日付　login
        ' act_lasyday 試用期間の最後の日　DBST
        Dim wk_ldayDate As Date
        Dim period_set As String
        Dim monht_set(20, 2) As String
        Dim day_set() As String
        Dim i As Integer
        Dim w_ld_yy As String

        Dim w_ld_mm As String
        Dim w_ld_dd As String
        Dim w_act_mm As String
        Dim w_act_dd As String
        Dim msg_over As String
        Dim w_yy As String
        Dim w_mm As String
        Dim w_dd As String
        Dim w_ld_day_suu As Integer
        Dim all_cnt As Integer
        Dim done_cnt As Integer
        Dim etc_day As Integer
        Dim exlast_day As Integer

        wk_ldayDate = CDate(act_lastday)

        samp_day_chk = 0

        ' The dates are compared as strings, so the result follows the character order of the two
        ' date texts.
        If ld_day > act_lastday Then
            MsgBox("試用期限切れです。", , Msg_titl)
            samp_day_chk = 1
            Exit Function
        End If
        ' Going back 60 days from the end date gives the start date; the start and end months are
        ' taken as their first seven characters.
        wk_ldayDate = wk_ldayDate.AddDays(-60)
        save_staccdate = CStr(wk_ldayDate)
        period_startdate = Left(save_staccdate, 7)
        agu_orbitM = Left(act_lastday, 7)

        w_yy = Left(save_staccdate, 4)
        w_mm = Mid(save_staccdate, 6, 2)
        w_dd = Right(save_staccdate, 2)

        month_cnt = 0
        ' Builds one row per calendar month from the start month through the end month: column 0
        ' holds the days in that month, column 1 holds the month text. For example, a start in
        ' month 11 and an end in month 1 of the next year give 3 rows.
        Do Until period_startdate > agu_orbitM

            monht_set(month_cnt, 0) = CStr(System.DateTime.DaysInMonth(CInt(w_yy), CInt(w_mm)))

            monht_set(month_cnt, 1) = w_yy & "/" & w_mm
            month_cnt = month_cnt + 1

            w_mm = CStr(CDbl(w_mm) + 1)
            ' Month 13 rolls over to month 1 of the next year.
            If CDbl(w_mm) > 12 Then
                w_yy = CStr(CDbl(w_yy) + 1)
                w_mm = CStr(1)
            End If
            w_mm = w_mm.PadLeft(2, "0"c)

            period_startdate = w_yy & "/" & w_mm

        Loop
        exlast_day = month_cnt
        ReDim day_set(exlast_day)

        ' Each month gets its remaining days: the days left after today in the current month, a
        ' full count for future months, and 0 for past months. With only one month, Case 0 matches
        ' first.
        For i = 0 To (exlast_day - 1)

            Select Case i
                Case 0
                    '初日
                    w_ld_yy = Left(ld_day, 7)
                    w_ld_mm = Left(save_staccdate, 7)
                    w_ld_dd = Right(ld_day, 2)

                    If w_ld_yy <= w_ld_mm Then
                        w_ld_day_suu = monht_set(i, 0)
                        etc_day = w_ld_day_suu - Val(w_ld_dd)
                    Else
                        '　その月全部
                        w_ld_day_suu = monht_set(i, 0)
                        w_ld_day_suu = w_ld_day_suu - w_ld_day_suu
                        etc_day = w_ld_day_suu
                    End If
                    day_set(i) = CStr(Val(etc_day))
                ' In the end month the count runs to the end day. For example, with the end on day
                ' 9 and today being day 4 of that month, this gives 5.
                Case (exlast_day - 1)
                    '最後の日
                    w_ld_mm = Left(act_lastday, 7)

                    w_ld_yy = Left(ld_day, 7)
                    w_act_mm = Right(act_lastday, 2)
                    w_act_dd = Right(ld_day, 2)
                    If w_ld_mm = w_ld_yy Then
                        day_set(i) = CStr(Val(w_act_mm) - Val(w_act_dd))
                    Else
                        '　その月全部
                        day_set(i) = CStr(Val(w_act_mm))
                    End If
                ' For example, today being day 10 of a 30-day month counts 20 days for that month.
                Case Else
                    '　middle
                    w_ld_mm = Left(act_lastday, 7)
                    w_ld_yy = Left(ld_day, 7)
                    period_set = monht_set(i, 1)
                    w_ld_dd = Right(ld_day, 2)

                    If w_ld_yy = period_set Then
                        w_ld_day_suu = monht_set(i, 0)
                        etc_day = w_ld_day_suu - Val(w_ld_dd)
                    ElseIf w_ld_yy < period_set Then
                        etc_day = monht_set(i, 0)
                    Else
                        w_ld_day_suu = monht_set(i, 0)
                        w_ld_day_suu = w_ld_day_suu - w_ld_day_suu
                        etc_day = w_ld_day_suu
                    End If
                    day_set(i) = CStr(Val(etc_day))
            End Select
        Next i
        done_cnt = 0
        For i = 0 To (exlast_day - 1)
            all_cnt = day_set(i)
            done_cnt = done_cnt + all_cnt
        Next i
        ' A total of 0 means today is the last trial day.
        If done_cnt = 0 Then
            msg_over = "試用期間は、本日で終了です。ありがとうございました。"
            MsgBox(msg_over, , Msg_titl)
        Else
            msg_over = "試用期間は、あと　" & CStr(done_cnt) & " 日です。"
            MsgBox(msg_over, , Msg_titl)
        End If



    End Function


    Private Sub init_DB_def_set()

        init_file_load()

        ' Defaults are written only when init_file_load leaves DB_init_cnt at 0.
        If DB_init_cnt = 0 Then

            fileName = exfolder & TBL_init
            ' Opens a random-access file whose record length equals the size of f_init, then reads
            ' record 1, overwrites its fields with defaults and writes it back to record 1.
            FileOpen(fileNo, fileName, OpenMode.Random, , , Len(f_init))
            FileGet(fileNo, f_init, 1)
            f_init.mente_name = "allarex"
            f_init.mente_pwd = "0000"
            f_init.minite_type = "0"
            f_init.kind_1 = "3"
            f_init.infm_1 = "0"
            f_init.s1_year = "2008"
            f_init.s1_month = "01"
            f_init.e1_month = "12"

            f_init.task_kind = "3"
            f_init.bese_time = "9"
            FilePut(fileNo, f_init, 1)
            FileClose(fileNo)

            ' Each setting goes into a fixed slot of load_DB_buf. Btime_fset runs only after the
            ' buffer has been filled.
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

            Btime_fset()
        End If
    End Sub

    Private Sub master_file_chk()
        Dim msg As String
        Dim file_k As Integer
        file_k = 0
        msg = ""

        staff_file_load()
        ' A count minus one equal to -1 means the count is zero.
        If (DB_staff_cnt - 1) = -1 Then
            file_k = file_k + 1
        End If

        grup_file_load()
        If (DB_grup_cnt - 1) = -1 Then
            file_k = file_k + 2
        End If
        ' file_k works as a pair of flags: 1 for staff, 2 for group, and 3 when both are empty,
        ' which shows both messages.
        Select Case file_k
            Case 1
                msg = msg_staff
            Case 2
                msg = msg_grup
            Case 3
                msg = msg_staff & msg_conect & msg_grup

        End Select
        If file_k <> 0 Then
            Dim f_staff_set As New f_staff_set
            MsgBox(msg, , Msg_titl)
            ' The staff setup dialog is modal, so the task check waits until it closes.
            f_staff_set.ShowDialog()
            f_staff_set.Dispose()
        End If
        file_k = 0
        msg = ""
        Call task_file_load()
        If (Dt_task_cnt - 1) = -1 Then
            file_k = file_k + 1
        End If
        ' An empty task file shows its message and then the task setup dialog.
        If file_k <> 0 Then
            Dim f_task_set As New f_task_set


            msg = msg_task
            MsgBox(msg, , Msg_titl)
            f_task_set.ShowDialog()
            f_task_set.Dispose()
        End If

    End Sub

End Module
