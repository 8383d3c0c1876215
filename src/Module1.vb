''' <summary>
''' Holds the program's shared state as module-level fields and constants, with no procedures. Each
''' text table (jobs, staff, groups, task at three levels, initial settings, time) gets a
''' fixed-width Structure, one shared record variable of it, and integer constants giving each
''' field's column in a two-dimensional String buffer. The VBFixedString widths fix each record's
''' layout for the Visual Basic file functions, so changing a field's order or width changes the
''' layout those functions read and write. Bounded buffers take their sizes from the maximum
''' constants and the highest column index, while unbounded ones stay Nothing until ReDim'd.
''' </summary>
Module Module1
    Public task_slct_year As String
    Public user_name As String

    ' 各項目を格納している配列の添字(業務データ)
    Public Const Fsect_job_no = 0          '--- 業務データ番号
    ''' <summary>
    ''' These constants have no As clause, so each takes the type of its literal, Integer; they run
    ''' 0 to 5 with no gaps, so an array holding all six needs an upper bound of 5.
    ''' </summary>
    Public Const Fsect_staff_no = 1        '--- スタッフ番号
    Public Const Fsect_task_no = 2         '--- 項目番号
    Public Const Fsect_task_m_no = 3       '--- M項目番号
    Public Const Fsect_task_l_no = 4       '--- L項目番号
    Public Const Fsect_grup_no = 5         '--- グループ番号

    Public fileName As String
    Public exfolder As String

    ''' <summary>
    ''' Private widths used only by the VBFixedString attributes below; changing one resizes every
    ''' field that uses it, and so every record layout built from them.
    ''' </summary>
    Private Const MOJI_SU5 As Integer = 5
    Private Const MOJI_SU10 As Integer = 10
    Private Const MOJI_SU20 As Integer = 20
    Private Const MOJI_SU30 As Integer = 30
    Private Const MOJI_SU50 As Integer = 50
    Private Const MOJI_SU80 As Integer = 80

    ''' <summary>
    ''' Same value as MOJI_SU5, the fixed width of the code fields such as staff_code and task_code.
    ''' </summary>
    Public Const INPUT_CODE_MAX As Integer = 5              '---- 入力コードの最大値

    ''' <summary>
    ''' Upper bound of PrvtN_buf and sl_time_buf, so each has 201 rows, 0 through 200.
    ''' </summary>
    Public Const C_STAFF_BMAX As Integer = 200            '--- 最大スタッフ数
    ''' <summary>
    ''' Upper bound of the first dimension of PrvtT_buf, giving 501 rows, 0 through 500.
    ''' </summary>
    Public Const C_TASK_BMAX As Integer = 500             '--- 最大項目数
    Public Const C_TIME_BMAX As Integer = 200             '--- 最大時間数
    Public Const C_GRUP_BMAX As Integer = 200             '--- 最大グループ数

    Public Const C_MIT_MAX As Integer = 160              '--- メニュー、タスクの最大項目

    Public Const DISP_WIDTH As Integer = 800
    Public Const DISP_HEIGHT As Integer = 480

    ''' <summary>
    ''' Variables, separate from the DISP_ constants above; they stay 0 until some code assigns
    ''' them.
    ''' </summary>
    Public dsp_width As Integer
    Public dsp_height As Integer


    Public Const TOOL_AUTO_D As Integer = 5000            '---- 自動ヘルプ表示
    Public Const TOOL_INIT_D As Integer = 100              '---- 初回だけ表示
    Public Const TOOL_RESH_D As Integer = 10               '---- 最後10秒表示

    Public tree_sect_text As String

    '----------------- 業務データ
    Public Structure tbl_allarex_job
        ''' <summary>
        ''' Field order is the record layout, and the widths add up to 572 characters: four 5s (20),
        ''' two 50s (120), four 20s (200), the 80 memo (280), 10+50+10+50 (400), two 10s (420), five
        ''' 30s (570) and the 2-character dmy.
        ''' </summary>
        <VBFixedString(MOJI_SU5)> Public job_no As String
        <VBFixedString(MOJI_SU5)> Public staff_code As String
        <VBFixedString(MOJI_SU5)> Public task_code As String
        <VBFixedString(MOJI_SU5)> Public grup_code As String

        ''' <summary>
        ''' The job record holds names as well as the codes above, so a job row can show its staff
        ''' and task names without another table.
        ''' </summary>
        <VBFixedString(MOJI_SU50)> Public staff_name As String
        <VBFixedString(MOJI_SU50)> Public task_name As String
        ''' <summary>
        ''' Day and times are kept as 20-character strings, not Date values, so any arithmetic on
        ''' them needs a conversion first.
        ''' </summary>
        <VBFixedString(MOJI_SU20)> Public inp_day As String
        <VBFixedString(MOJI_SU20)> Public inp_stime As String
        <VBFixedString(MOJI_SU20)> Public inp_etime As String
        <VBFixedString(MOJI_SU20)> Public inp_time As String
        <VBFixedString(MOJI_SU80)> Public inp_memo As String

        ''' <summary>
        ''' Ten wide here, while the same code is 50 wide in tbl_allarex_task_M and 5 wide in
        ''' tbl_allarex_task_L.
        ''' </summary>
        <VBFixedString(MOJI_SU10)> Public task_M_code As String
        <VBFixedString(MOJI_SU50)> Public task_M_name As String
        <VBFixedString(MOJI_SU10)> Public task_L_code As String
        <VBFixedString(MOJI_SU50)> Public task_L_name As String

        <VBFixedString(MOJI_SU10)> Public inp_memo_f As String
        <VBFixedString(MOJI_SU10)> Public job_yobi2 As String
        <VBFixedString(MOJI_SU30)> Public job_yobi3 As String
        <VBFixedString(MOJI_SU30)> Public job_yobi4 As String
        <VBFixedString(MOJI_SU30)> Public job_yobi5 As String
        <VBFixedString(MOJI_SU30)> Public job_yobi6 As String
        <VBFixedString(MOJI_SU30)> Public job_yobi7 As String

        ''' <summary>
        ''' Every record structure here ends with a 2-character dmy field, and it counts toward the
        ''' record width.
        ''' </summary>
        <VBFixedString(2)> Public dmy As String
    End Structure

    ''' <summary>
    ''' One shared job record; as a Structure it is a value type, so assigning it to another
    ''' variable copies all its fields.
    ''' </summary>
    Public f_job As tbl_allarex_job

    ''' <summary>
    ''' These column indexes do not follow the field order of tbl_allarex_job, because columns 1 and 2
    ''' have no field in the record. Every field after job_no sits two columns later than its place
    ''' in the record: staff_code is field 1 but column 3, and job_yobi7 (field 21) is column 23.
    ''' </summary>
    Public Const D_JOB_NO As Integer = 0
    Public Const D_INPUT_F As Integer = 1
    Public Const D_LOAD_ID As Integer = 2

    Public Const D_JOB_SCODE As Integer = 3
    Public Const D_JOB_TCODE As Integer = 4
    Public Const D_JOB_GCODE As Integer = 5
    Public Const D_JOB_SNAME As Integer = 6
    Public Const D_JOB_TNAME As Integer = 7

    Public Const D_JOB_IDAY As Integer = 8

    Public Const D_JOB_ISTM As Integer = 9
    Public Const D_JOB_IETM As Integer = 10
    Public Const D_JOB_ITEM As Integer = 11
    Public Const D_JOB_IMEO As Integer = 12

    Public Const D_JOB_MCO As Integer = 13
    Public Const D_JOB_MNA As Integer = 14
    Public Const D_JOB_LCO As Integer = 15
    Public Const D_JOB_LNA As Integer = 16

    ''' <summary>
    ''' Example of the two-column offset: inp_memo_f is field 15 of the record and sits in column
    ''' 17.
    ''' </summary>
    Public Const D_JOB_IMEO_F As Integer = 17
    Public Const D_JOB_YOBI2 As Integer = 18
    Public Const D_JOB_YOBI3 As Integer = 19
    Public Const D_JOB_YOBI4 As Integer = 20
    Public Const D_JOB_YOBI5 As Integer = 21
    Public Const D_JOB_YOBI6 As Integer = 22
    Public Const D_JOB_YOBI7 As Integer = 23

    ''' <summary>
    ''' Has no bounds, so it is Nothing until ReDim'd; its second dimension needs an upper bound of
    ''' at least 23, D_JOB_YOBI7, to hold every column.
    ''' </summary>
    Public job_buf(,) As String

    '----------------- スタッフ
    Public Structure tbl_allarex_staff
        ''' <summary>
        ''' Widths total 122 characters: two 5s, the 50-wide name, six 10s and the 2-character dmy.
        ''' </summary>
        <VBFixedString(MOJI_SU5)> Public rcd_no As String
        <VBFixedString(MOJI_SU5)> Public staff_code As String
        <VBFixedString(MOJI_SU50)> Public staff_name As String
        <VBFixedString(MOJI_SU10)> Public staff_sex As String
        <VBFixedString(MOJI_SU10)> Public staff_grup As String
        <VBFixedString(MOJI_SU10)> Public staff_pwd As String
        <VBFixedString(MOJI_SU10)> Public staff_flag As String
        <VBFixedString(MOJI_SU10)> Public staff_kind As String
        <VBFixedString(MOJI_SU10)> Public staff_year As String
        <VBFixedString(2)> Public dmy As String
    End Structure
    Public f_staff As tbl_allarex_staff

    ''' <summary>
    ''' These follow the field order of tbl_allarex_staff, rcd_no 0 through staff_year 8. The 8 is also
    ''' the second bound of PrvtN_buf.
    ''' </summary>
    Public Const D_STAFF_RCD As Integer = 0
    Public Const D_STAFF_CODE As Integer = 1
    Public Const D_STAFF_NAME As Integer = 2
    Public Const D_STAFF_SEX As Integer = 3
    Public Const D_STAFF_GRUP As Integer = 4
    Public Const D_STAFF_PSWD As Integer = 5
    Public Const D_STAFF_FLAG As Integer = 6
    Public Const D_STAFF_KIND As Integer = 7
    Public Const D_STAFF_YEAR As Integer = 8

    ''' <summary>
    ''' Unbounded until ReDim'd; a second bound of 8 (D_STAFF_YEAR) gives 9 columns, one per staff
    ''' field.
    ''' </summary>
    Public f_staff_buf(,) As String

    '----------------- グループ
    Public Structure tbl_allarex_grup
        ''' <summary>
        ''' Widths total 82 characters: two 5s, the 50-wide name, two 10s and the 2-character dmy.
        ''' </summary>
        <VBFixedString(MOJI_SU5)> Public rcd_no As String
        <VBFixedString(MOJI_SU5)> Public grup_code As String
        <VBFixedString(MOJI_SU50)> Public grup_name As String
        <VBFixedString(MOJI_SU10)> Public grup_flag As String
        <VBFixedString(MOJI_SU10)> Public grup_kind As String
        <VBFixedString(2)> Public dmy As String
    End Structure
    Public f_grup As tbl_allarex_grup

    ''' <summary>
    ''' Follow the field order of tbl_allarex_grup, rcd_no 0 through grup_kind 4.
    ''' </summary>
    Public Const D_GRUP_RCD As Integer = 0
    Public Const D_GRUP_CODE As Integer = 1
    Public Const D_GRUP_NAME As Integer = 2
    Public Const D_GRUP_FLAG As Integer = 3
    Public Const D_GRUP_KIND As Integer = 4

    ''' <summary>
    ''' Unbounded until ReDim'd; a second bound of 4 (D_GRUP_KIND) holds a whole group record.
    ''' </summary>
    Public DB_Grup_buf(,) As String


    '----------------- 項目（主項目）
    Public Structure tbl_allarex_task
        ''' <summary>
        ''' Widths total 252 characters: 5+5+50 (60), the 20-wide task_Sday (80), seven 10s (150),
        ''' twenty 5-wide M numbers (250) and the 2-character dmy.
        ''' </summary>
        <VBFixedString(MOJI_SU5)> Public rcd_no As String
        <VBFixedString(MOJI_SU5)> Public task_code As String
        <VBFixedString(MOJI_SU50)> Public task_name As String
        <VBFixedString(MOJI_SU20)> Public task_Sday As String
        <VBFixedString(MOJI_SU10)> Public task_red As String
        <VBFixedString(MOJI_SU10)> Public task_green As String
        <VBFixedString(MOJI_SU10)> Public task_bule As String
        <VBFixedString(MOJI_SU10)> Public task_flag As String
        <VBFixedString(MOJI_SU10)> Public task_kind As String
        <VBFixedString(MOJI_SU10)> Public task_year As String

        <VBFixedString(MOJI_SU10)> Public task_M_flag As String

        ''' <summary>
        ''' A task record has room for exactly 20 M numbers; a 21st would need a new field here, a
        ''' new D_TASK_M_ constant and a wider PrvtT_buf.
        ''' </summary>
        <VBFixedString(MOJI_SU5)> Public task_M_no1 As String
        <VBFixedString(MOJI_SU5)> Public task_M_no2 As String
        <VBFixedString(MOJI_SU5)> Public task_M_no3 As String
        <VBFixedString(MOJI_SU5)> Public task_M_no4 As String
        <VBFixedString(MOJI_SU5)> Public task_M_no5 As String
        <VBFixedString(MOJI_SU5)> Public task_M_no6 As String
        <VBFixedString(MOJI_SU5)> Public task_M_no7 As String
        <VBFixedString(MOJI_SU5)> Public task_M_no8 As String
        <VBFixedString(MOJI_SU5)> Public task_M_no9 As String
        <VBFixedString(MOJI_SU5)> Public task_M_no10 As String

        <VBFixedString(MOJI_SU5)> Public task_M_no11 As String
        <VBFixedString(MOJI_SU5)> Public task_M_no12 As String
        <VBFixedString(MOJI_SU5)> Public task_M_no13 As String
        <VBFixedString(MOJI_SU5)> Public task_M_no14 As String
        <VBFixedString(MOJI_SU5)> Public task_M_no15 As String
        <VBFixedString(MOJI_SU5)> Public task_M_no16 As String
        <VBFixedString(MOJI_SU5)> Public task_M_no17 As String
        <VBFixedString(MOJI_SU5)> Public task_M_no18 As String
        <VBFixedString(MOJI_SU5)> Public task_M_no19 As String
        <VBFixedString(MOJI_SU5)> Public task_M_no20 As String

        <VBFixedString(2)> Public dmy As String
    End Structure
    Public f_task As tbl_allarex_task

    ''' <summary>
    ''' These follow the field order of tbl_allarex_task. D_TASK_M_NOn is 10 + n, so D_TASK_M_NO20 is
    ''' 30, which is also the second bound of PrvtT_buf.
    ''' </summary>
    Public Const D_TASK_RCDNO As Integer = 0
    Public Const D_TASK_CODE As Integer = 1
    Public Const D_TASK_NAME As Integer = 2
    Public Const D_TASK_SDAY As Integer = 3
    Public Const D_TASK_RED As Integer = 4
    Public Const D_TASK_GREEN As Integer = 5
    Public Const D_TASK_BULE As Integer = 6
    Public Const D_TASK_FLAG As Integer = 7
    Public Const D_TASK_KIND As Integer = 8
    Public Const D_TASK_YEAR As Integer = 9
    Public Const D_TASK_M_FLAG As Integer = 10
    Public Const D_TASK_M_NO1 As Integer = 11
    Public Const D_TASK_M_NO2 As Integer = 12
    Public Const D_TASK_M_NO3 As Integer = 13
    Public Const D_TASK_M_NO4 As Integer = 14
    Public Const D_TASK_M_NO5 As Integer = 15
    Public Const D_TASK_M_NO6 As Integer = 16
    Public Const D_TASK_M_NO7 As Integer = 17
    Public Const D_TASK_M_NO8 As Integer = 18
    Public Const D_TASK_M_NO9 As Integer = 19
    Public Const D_TASK_M_NO10 As Integer = 20
    Public Const D_TASK_M_NO11 As Integer = 21
    Public Const D_TASK_M_NO12 As Integer = 22
    Public Const D_TASK_M_NO13 As Integer = 23
    Public Const D_TASK_M_NO14 As Integer = 24
    Public Const D_TASK_M_NO15 As Integer = 25
    Public Const D_TASK_M_NO16 As Integer = 26
    Public Const D_TASK_M_NO17 As Integer = 27
    Public Const D_TASK_M_NO18 As Integer = 28
    Public Const D_TASK_M_NO19 As Integer = 29
    Public Const D_TASK_M_NO20 As Integer = 30

    ''' <summary>
    ''' f_task_buf, data_t and add_data_t have no bounds here, so each is Nothing until ReDim'd.
    ''' </summary>
    Public f_task_buf(,) As String
    Public data_t(,) As String
    Public add_data_t(,) As String

    '----------------- 項目（中項目）
    Public Structure tbl_allarex_task_M
        ''' <summary>
        ''' Widths total 222 characters: two 5s, two 50s (110), the 10-wide flag (120), twenty
        ''' 5-wide L numbers (220) and the 2-character dmy.
        ''' </summary>
        <VBFixedString(MOJI_SU5)> Public rcd_no As String
        <VBFixedString(MOJI_SU5)> Public task_code As String
        <VBFixedString(MOJI_SU50)> Public task_M_code As String
        <VBFixedString(MOJI_SU50)> Public task_M_name As String

        <VBFixedString(MOJI_SU10)> Public task_M_flag As String

        ''' <summary>
        ''' Twenty L slots, the same pattern that tbl_allarex_task uses for its M numbers, one level
        ''' down.
        ''' </summary>
        <VBFixedString(MOJI_SU5)> Public task_l_no1 As String
        <VBFixedString(MOJI_SU5)> Public task_l_no2 As String
        <VBFixedString(MOJI_SU5)> Public task_l_no3 As String
        <VBFixedString(MOJI_SU5)> Public task_l_no4 As String
        <VBFixedString(MOJI_SU5)> Public task_l_no5 As String
        <VBFixedString(MOJI_SU5)> Public task_l_no6 As String
        <VBFixedString(MOJI_SU5)> Public task_l_no7 As String
        <VBFixedString(MOJI_SU5)> Public task_l_no8 As String
        <VBFixedString(MOJI_SU5)> Public task_l_no9 As String
        <VBFixedString(MOJI_SU5)> Public task_l_no10 As String

        <VBFixedString(MOJI_SU5)> Public task_l_no11 As String
        <VBFixedString(MOJI_SU5)> Public task_l_no12 As String
        <VBFixedString(MOJI_SU5)> Public task_l_no13 As String
        <VBFixedString(MOJI_SU5)> Public task_l_no14 As String
        <VBFixedString(MOJI_SU5)> Public task_l_no15 As String
        <VBFixedString(MOJI_SU5)> Public task_l_no16 As String
        <VBFixedString(MOJI_SU5)> Public task_l_no17 As String
        <VBFixedString(MOJI_SU5)> Public task_l_no18 As String
        <VBFixedString(MOJI_SU5)> Public task_l_no19 As String
        <VBFixedString(MOJI_SU5)> Public task_l_no20 As String

        <VBFixedString(2)> Public dmy As String
    End Structure
    Public f_task_M As tbl_allarex_task_M
    ''' <summary>
    ''' These follow the field order of tbl_allarex_task_M. M_TASK_L_NOn is 4 + n, so M_TASK_L_NO20 is
    ''' 24.
    ''' </summary>
    Public Const M_TASK_RCDNO As Integer = 0            '---- rcd_no
    Public Const M_TASK_CODE As Integer = 1             '---- code
    Public Const M_TASK_MCODE As Integer = 2            '---- M  code
    Public Const M_TASK_MNAME As Integer = 3            '---- M  name
    Public Const M_TASK_MFLAG As Integer = 4            '---- M  flag
    Public Const M_TASK_L_NO1 As Integer = 5            '---- LNO 1
    Public Const M_TASK_L_NO2 As Integer = 6            '---- LNO 2
    Public Const M_TASK_L_NO3 As Integer = 7            '---- LNO 3
    Public Const M_TASK_L_NO4 As Integer = 8            '---- LNO 4
    Public Const M_TASK_L_NO5 As Integer = 9            '---- LNO 5
    Public Const M_TASK_L_NO6 As Integer = 10            '---- LNO 6
    Public Const M_TASK_L_NO7 As Integer = 11            '---- LNO 7
    Public Const M_TASK_L_NO8 As Integer = 12            '---- LNO 8
    Public Const M_TASK_L_NO9 As Integer = 13            '---- LNO 9
    Public Const M_TASK_L_NO10 As Integer = 14            '---- LNO 10
    Public Const M_TASK_L_NO11 As Integer = 15            '---- LNO 11
    Public Const M_TASK_L_NO12 As Integer = 16            '---- LNO 12
    Public Const M_TASK_L_NO13 As Integer = 17            '---- LNO 13
    Public Const M_TASK_L_NO14 As Integer = 18            '---- LNO 14
    Public Const M_TASK_L_NO15 As Integer = 19            '---- LNO 15
    Public Const M_TASK_L_NO16 As Integer = 20            '---- LNO 16
    Public Const M_TASK_L_NO17 As Integer = 21            '---- LNO 17
    Public Const M_TASK_L_NO18 As Integer = 22            '---- LNO 18
    Public Const M_TASK_L_NO19 As Integer = 23            '---- LNO 19
    Public Const M_TASK_L_NO20 As Integer = 24            '---- LNO 20

    ''' <summary>
    ''' Unbounded until ReDim'd; a second bound of 24, M_TASK_L_NO20, is needed to hold a whole
    ''' middle-level record.
    ''' </summary>
    Public data_m(,) As String
    Public add_data_m(,) As String

    '----------------- 項目（小項目）
    Public Structure tbl_allarex_task_L
        ''' <summary>
        ''' Widths total 82 characters: four 5s, the 50-wide name, the 10-wide flag and the
        ''' 2-character dmy.
        ''' </summary>
        <VBFixedString(MOJI_SU5)> Public rcd_no As String
        <VBFixedString(MOJI_SU5)> Public task_code As String
        <VBFixedString(MOJI_SU5)> Public task_M_code As String
        <VBFixedString(MOJI_SU5)> Public task_L_code As String
        <VBFixedString(MOJI_SU50)> Public task_L_name As String
        <VBFixedString(MOJI_SU10)> Public task_L_flag As String

        <VBFixedString(2)> Public dmy As String
    End Structure
    Public f_task_L As tbl_allarex_task_L
    ''' <summary>
    ''' Follow the field order of tbl_allarex_task_L, rcd_no 0 through task_L_flag 5.
    ''' </summary>
    Public Const L_TASK_RCDNO As Integer = 0           '--- rcd_no
    Public Const L_TASK_CODE As Integer = 1            '--- code
    Public Const L_TASK_MCODE As Integer = 2           '--- M code
    Public Const L_TASK_LCODE As Integer = 3           '--- L code
    Public Const L_TASK_LNAME As Integer = 4           '--- L name
    Public Const L_TASK_LFLAG As Integer = 5           '--- L flag

    ''' <summary>
    ''' Both unbounded, so each is Nothing until ReDim'd.
    ''' </summary>
    Public data_l(,) As String
    Public ChkLB_data_l(,) As String


    '----------------- 初期設定
    Public Structure tbl_allarex_init
        ''' <summary>
        ''' Widths total 292 characters: 50 for the name, two 10s (70), four groups of five 10s
        ''' (270), two more 10s (290) and the 2-character dmy.
        ''' </summary>
        <VBFixedString(MOJI_SU50)> Public mente_name As String      '担当
        <VBFixedString(MOJI_SU10)> Public mente_pwd As String   '管理者パスワード
        <VBFixedString(MOJI_SU10)> Public minite_type As String  '時間設定区分
        <VBFixedString(MOJI_SU10)> Public kind_1 As String               '種別
        <VBFixedString(MOJI_SU10)> Public infm_1 As String      '内容
        <VBFixedString(MOJI_SU10)> Public s1_year As String    '開始年
        <VBFixedString(MOJI_SU10)> Public s1_month As String   '開始月
        <VBFixedString(MOJI_SU10)> Public e1_month As String   '最終月

        <VBFixedString(MOJI_SU10)> Public kind_2 As String                '種別
        <VBFixedString(MOJI_SU10)> Public infm_2 As String      '内容
        <VBFixedString(MOJI_SU10)> Public s2_year As String    '開始年
        <VBFixedString(MOJI_SU10)> Public s2_month As String   '開始月
        <VBFixedString(MOJI_SU10)> Public e2_month As String   '最終月

        <VBFixedString(MOJI_SU10)> Public kind_3 As String                '種別
        <VBFixedString(MOJI_SU10)> Public infm_3 As String      '内容
        <VBFixedString(MOJI_SU10)> Public s3_year As String    '開始年
        <VBFixedString(MOJI_SU10)> Public s3_month As String   '開始月
        <VBFixedString(MOJI_SU10)> Public e3_month As String   '最終月

        <VBFixedString(MOJI_SU10)> Public kind_4 As String                '種別
        <VBFixedString(MOJI_SU10)> Public infm_4 As String      '内容
        <VBFixedString(MOJI_SU10)> Public s4_year As String    '開始年
        <VBFixedString(MOJI_SU10)> Public s4_month As String   '開始月
        <VBFixedString(MOJI_SU10)> Public e4_month As String   '最終月

        <VBFixedString(MOJI_SU10)> Public task_kind As String     '項目開始月
        <VBFixedString(MOJI_SU10)> Public bese_time As String   '基本勤務時間

        <VBFixedString(2)> Public dmy As String
    End Structure
    Public f_init As tbl_allarex_init

    ''' <summary>
    ''' These follow the field order of tbl_allarex_init, 0 to 24. D_INIT_B_TIME (24) is also the upper
    ''' bound of init_buf, load_DB_buf and bstime_buf.
    ''' </summary>
    Public Const D_INIT_NAME As Integer = 0
    Public Const D_INIT_PWD As Integer = 1
    Public Const D_INIT_MIT As Integer = 2

    ''' <summary>
    ''' The four kind, content, start year, start month and end month groups share one layout: group
    ''' n starts at 3 + 5 × (n − 1), so group 3 starts at D_INIT_K_3 = 13 and ends at D_INIT_E3_M =
    ''' 17.
    ''' </summary>
    Public Const D_INIT_K_1 As Integer = 3
    Public Const D_INIT_I_1 As Integer = 4
    Public Const D_INIT_S1_Y As Integer = 5
    Public Const D_INIT_S1_M As Integer = 6
    Public Const D_INIT_E1_M As Integer = 7

    Public Const D_INIT_K_2 As Integer = 8
    Public Const D_INIT_I_2 As Integer = 9
    Public Const D_INIT_S2_Y As Integer = 10
    Public Const D_INIT_S2_M As Integer = 11
    Public Const D_INIT_E2_M As Integer = 12

    Public Const D_INIT_K_3 As Integer = 13
    Public Const D_INIT_I_3 As Integer = 14
    Public Const D_INIT_S3_Y As Integer = 15
    Public Const D_INIT_S3_M As Integer = 16
    Public Const D_INIT_E3_M As Integer = 17

    Public Const D_INIT_K_4 As Integer = 18
    Public Const D_INIT_I_4 As Integer = 19
    Public Const D_INIT_S4_Y As Integer = 20
    Public Const D_INIT_S4_M As Integer = 21
    Public Const D_INIT_E4_M As Integer = 22

    Public Const D_INIT_T_KIND As Integer = 23
    Public Const D_INIT_B_TIME As Integer = 24

    '----------------- マスター時刻
    '------業務データ
    Public J_frst_no As Integer              '--- 開始番号
    Public J_last_no As Integer              '--- 終了番号
    Public DB_job_cnt As Integer              '--- 業務データ数
    Public job_rcd_cnt As Integer  ' 次の業務データレコード数
    '-----スタッフ
    Public N_frst_no As Integer              '--- 開始番号
    Public N_last_no As Integer              '--- 終了番号
    Public DB_staff_cnt As Integer              '--- スタッフ数
    '------ｸﾞﾙｰﾌ
    Public G_frst_no As Integer
    Public G_last_no As Integer
    Public DB_grup_cnt As Integer
    '----- 項目  
    Public Dt_frst_no As Integer             '--- 開始番号
    Public Dt_last_no As Integer             '--- 終了番号
    Public Dt_task_cnt As Integer
    Public Dm_frst_no As Integer             '--- 開始番号
    Public Dm_last_no As Integer             '--- 終了番号
    Public Dm_task_cnt As Integer
    Public Dl_frst_no As Integer             '--- 開始番号
    Public Dl_last_no As Integer             '--- 終了番号
    Public Dl_task_cnt As Integer
    '------初期設定
    Public I_frst_no As Integer
    Public I_last_no As Integer
    Public DB_init_cnt As Integer
    '----- 時間
    Public f_time As tbl_allarex_time

    ''' <summary>
    ''' A single 20-character field plus dmy, 22 characters in all.
    ''' </summary>
    Public Structure tbl_allarex_time
        <VBFixedString(MOJI_SU20)> Public sl_time As String
        <VBFixedString(2)> Public dmy As String
    End Structure


    ' 各テーブル名
    Public TBL_task As String = "tbl_allarex_task.txt"                '項目テーブル(主項目)
    ''' <summary>
    ''' Bare file names with no folder; they are Public non-constant fields, so any code can repoint
    ''' a table to another file at run time.
    ''' </summary>
    Public TBL_task_m As String = "tbl_allarex_task_M.txt"            '項目テーブル(中項目)
    Public TBL_task_l As String = "tbl_allarex_task_L.txt"            '項目テーブル(小項目)
    Public TBL_staff As String = "tbl_allarex_staff.txt"              'スタッフテーブル
    Public TBL_job As String = "tbl_allarex_job.txt"                  '業務データテーブル
    Public TBL_sl_time As String = "tbl_sl_time.txt"
    Public TBL_init As String = "tbl_allarex_init.txt"
    Public TBL_grup As String = "tbl_allarex_grup.txt"

    Public Msg_titl As String = "コウ助.Ｊｒ"
    ''' <summary>
    ''' Module field initializers run in the order written, so Msg_titl must stay above these; each
    ''' title is built once, so changing Msg_titl later does not change them.
    ''' </summary>
    Public titl_main As String = Msg_titl & "　　　業務日報入力画面"
    Public titl_Private As String = Msg_titl & "　　　個人別集計画面"
    Public titl_task As String = Msg_titl & "　　　項目別集計画面"
    Public titl_month As String = Msg_titl & "　　　月間総合集計画面"
    Public titl_year As String = Msg_titl & "　　　年間総合集計画面"
    Public titl_set_staff As String = Msg_titl & "　　　スタッフ登録画面"
    Public titl_set_task As String = Msg_titl & "　　　項目登録画面"
    Public titl_set_init As String = Msg_titl & "　　　初期設定画面"
    Public titl_sect_task As String = Msg_titl & "　　　項目選択画面"
    Public titl_ver_inf As String = Msg_titl & "　　　バージョン情報"

    Public data_not_msg As String = "集計するデータがありません"

    '　共通

    Public fileNo As Integer = FreeFile()
    ''' <summary>
    ''' Carries a backslash at both ends, so a file name appended directly lands inside this folder.
    ''' </summary>
    Public file_dir As String = "\file_d\"

    ''' <summary>
    ''' Array bounds are upper bounds, so this is 201 rows (0–200) by 9 columns (0–8), one column
    ''' per D_STAFF_ field.
    ''' </summary>
    Public PrvtN_buf(C_STAFF_BMAX, 8) As String             '--- 個人: 受渡し配列
    ''' <summary>
    ''' 501 rows (0–500) by 31 columns (0–30), one column per D_TASK_ field including all twenty M
    ''' numbers.
    ''' </summary>
    Public PrvtT_buf(C_TASK_BMAX, 30) As String        '--- 個人: 受渡し配列

    ' 初期設定
    Public init_buf(24) As String
    Public load_DB_buf(24) As String
    Public bstime_buf(24) As String

    ''' <summary>
    ''' Sized by the staff maximum, so it has 201 elements, 0 through 200.
    ''' </summary>
    Public sl_time_buf(C_STAFF_BMAX) As String

End Module
