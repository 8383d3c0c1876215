' Keeps the program's fixed-length record tables on disk and in memory: it makes sure each table
' file exists under the startup folder, reads each table in random-access mode into shared
' two-dimensional string arrays, counts matching rows, adds "H:MM" times and fills a ListView with
' totals. The shared exfolder and fileName values tie the pieces together: file_umu_chk sets
' exfolder, and each routine sets fileName before it creates or opens that file. Every loader
' opens and closes the shared fileNo handle itself. The loaders set both the arrays and the row
' counts that bound later loops, so they must run before file_sect_cnt_get or any reader of those
' arrays; job_total_list reloads the job table itself.
Imports System.Text
Imports System.IO
Imports VB = Microsoft.VisualBasic

Module Module2

    ''' <summary>
    ''' Row index of the last matching row in the latest file_sect_cnt_get search of the task,
    ''' middle and L arrays, one field for each array; a search with no match leaves the earlier
    ''' value in place.
    ''' </summary>
    Public Dt_task_sect_rcdno As Integer
    Public Dm_task_sect_rcdno As Integer
    Public Dl_task_sect_rcdno As Integer


    ''' <summary>
    ''' Returns 0 when the file exists and 1 when it does not; file_dir_make tests for 1. No return
    ''' type is declared, so the Integer comes back as an Object.
    ''' </summary>
    Public Function file_chk_proc(file_name As String)
        Dim res As Integer
        If System.IO.File.Exists(file_name) = True Then
            res = 0
        Else
            res = 1
        End If
        Return res

    End Function
    ''' <summary>
    ''' Creates an empty table file, and its folder, when the file is missing; an existing file is
    ''' left untouched.
    ''' </summary>
    Public Function file_dir_make(file_name As String)
        Dim res As Integer
        Dim sw As StreamWriter
        ' The existence check and the creation below use the shared fileName and exfolder, not the
        ' file_name argument. Callers therefore set fileName to the same path first, as every
        ' caller in this module does.
        res = file_chk_proc(fileName)
        '0->　ファイルが存在する
        '1→ファイルが存在していない

        If res = 1 Then
            If System.IO.Directory.Exists(exfolder) = False Then
                System.IO.Directory.CreateDirectory(exfolder)
            End If
            ' Opening with append set to False and writing nothing leaves a zero-length file,
            ' which the loaders read as zero records.
            sw = New StreamWriter(fileName, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
            sw.Flush()  '書き込み
            sw.Close()

        End If

    End Function
    Public Sub file_umu_chk()
        ' exfolder is set only here, and the single-table file_umu_chk_* routines and the loaders
        ' reuse it, so this must run before them.
        exfolder = Application.StartupPath & file_dir
        fileName = exfolder & TBL_task

        file_dir_make(fileName)

        fileName = exfolder & TBL_task_m
        file_dir_make(fileName)

        fileName = exfolder & TBL_task_l
        file_dir_make(fileName)

        fileName = exfolder & TBL_staff
        file_dir_make(fileName)

        fileName = exfolder & TBL_job
        file_dir_make(fileName)

        fileName = exfolder & TBL_sl_time
        file_dir_make(fileName)

        fileName = exfolder & TBL_init
        file_dir_make(fileName)

        fileName = exfolder & TBL_grup
        file_dir_make(fileName)
    End Sub

    Public Sub file_umu_chk_job()
        fileName = exfolder & TBL_job
        file_dir_make(fileName)

    End Sub
    Public Sub file_umu_chk_staff()
        fileName = exfolder & TBL_staff
        file_dir_make(fileName)

    End Sub
    Public Sub file_umu_chk_grup()
        fileName = exfolder & TBL_grup
        file_dir_make(fileName)

    End Sub

    Public Sub file_umu_chk_init()
        fileName = exfolder & TBL_init
        file_dir_make(fileName)

    End Sub


    Public Sub file_umu_chk_task()

        fileName = exfolder & TBL_task
        file_dir_make(fileName)
        fileName = exfolder & TBL_task_m
        file_dir_make(fileName)
        fileName = exfolder & TBL_task_l
        file_dir_make(fileName)


    End Sub


    ''' <summary>
    ''' Reads every whole job record into job_buf, one row per record, trimming each field; this
    ''' routine leaves columns 1, 2 and 18 to 23 unfilled.
    ''' </summary>
    Public Sub job_file_load()
        Dim i, in_cnt As Integer

        fileName = exfolder & TBL_job


        FileOpen(fileNo, fileName, OpenMode.Random, , , Microsoft.VisualBasic.Len(f_job))
        ' Integer division gives the number of whole records, and the bytes of a trailing partial
        ' record are ignored; with 100-byte records, a 350-byte file gives 3.
        in_cnt = LOF(fileNo) \ Microsoft.VisualBasic.Len(f_job)

        ' LOF is never negative, so this branch also runs for an empty file: the array gets one
        ' blank row and all three counts become 0.
        If in_cnt >= 0 Then   'デ-タあり
            ' ReDim bounds are inclusive, so rows run from 0 to in_cnt, one more than the data
            ' holds; loops elsewhere stop at the count, not at UBound.
            ReDim job_buf(in_cnt, 23)

            J_last_no = in_cnt
            DB_job_cnt = in_cnt
            job_rcd_cnt = in_cnt

        End If
        i = 0
        Do While in_cnt > i
            ' Random-access record numbers start at 1, so array row i holds record i + 1.
            FileGet(fileNo, f_job, (i + 1))
            job_buf(i, 0) = Trim(f_job.job_no)
            job_buf(i, 3) = Trim(f_job.staff_code)
            job_buf(i, 4) = Trim(f_job.task_code)
            job_buf(i, 5) = Trim(f_job.grup_code)
            job_buf(i, 6) = Trim(f_job.staff_name)
            job_buf(i, 7) = Trim(f_job.task_name)
            job_buf(i, 8) = Trim(f_job.inp_day)
            job_buf(i, 9) = Trim(f_job.inp_stime)
            job_buf(i, 10) = Trim(f_job.inp_etime)
            job_buf(i, 11) = Trim(f_job.inp_time)
            job_buf(i, 12) = Trim(f_job.inp_memo)
            job_buf(i, 13) = Trim(f_job.task_M_code)
            job_buf(i, 14) = Trim(f_job.task_M_name)
            job_buf(i, 15) = Trim(f_job.task_L_code)
            job_buf(i, 16) = Trim(f_job.task_L_name)
            job_buf(i, 17) = Trim(f_job.inp_memo_f)
            i = i + 1
        Loop

        FileClose(fileNo)

    End Sub
    ''' <summary>
    ''' Returns a non-empty string unchanged and gives "" otherwise; VB compares Nothing as equal to
    ''' "", so a Nothing argument also comes back as "".
    ''' </summary>
    Function spc_chk(str As String) As String
        If str <> "" Then
            spc_chk = str
        Else
            spc_chk = ""
        End If
    End Function
    '-----------------------
    '    staff master
    '-----------------------
    Public Sub staff_file_load()
        ' Follows the same pattern as job_file_load: each whole staff record becomes one row of
        ' nine trimmed fields in f_staff_buf, and N_last_no and DB_staff_cnt get the record count.
        Dim i, in_cnt As Integer

        fileName = exfolder & TBL_staff


        FileOpen(fileNo, fileName, OpenMode.Random, , , Microsoft.VisualBasic.Len(f_staff))
        in_cnt = LOF(fileNo) \ Microsoft.VisualBasic.Len(f_staff)

        If in_cnt >= 0 Then   'デ-タあり
            ReDim f_staff_buf(in_cnt, 8)

            N_last_no = in_cnt
            DB_staff_cnt = in_cnt

        End If
        i = 0
        Do While in_cnt > i
            FileGet(fileNo, f_staff, (i + 1))
            f_staff_buf(i, 0) = Trim(f_staff.rcd_no)
            f_staff_buf(i, 1) = Trim(f_staff.staff_code)
            f_staff_buf(i, 2) = Trim(f_staff.staff_name)
            f_staff_buf(i, 3) = Trim(f_staff.staff_sex)
            f_staff_buf(i, 4) = Trim(f_staff.staff_grup)
            f_staff_buf(i, 5) = Trim(f_staff.staff_pwd)
            f_staff_buf(i, 6) = Trim(f_staff.staff_flag)
            f_staff_buf(i, 7) = Trim(f_staff.staff_kind)
            f_staff_buf(i, 8) = Trim(f_staff.staff_year)
            i = i + 1
        Loop

        FileClose(fileNo)


    End Sub

    '-----------------------
    '       グループ
    '-----------------------
    Public Sub grup_file_load()
        ' Loads the group table into DB_Grup_buf with five trimmed fields per record, and sets
        ' G_last_no and DB_grup_cnt to the number of whole records.
        Dim i, in_cnt As Integer


        fileName = exfolder & TBL_grup


        FileOpen(fileNo, fileName, OpenMode.Random, , , Microsoft.VisualBasic.Len(f_grup))
        in_cnt = LOF(fileNo) \ Microsoft.VisualBasic.Len(f_grup)


        If in_cnt >= 0 Then   'デ-タあり
            ReDim DB_Grup_buf(in_cnt, 4)

            G_last_no = in_cnt
            DB_grup_cnt = in_cnt

        End If
        i = 0
        Do While in_cnt > i
            FileGet(fileNo, f_grup, (i + 1))

            DB_Grup_buf(i, 0) = Trim(f_grup.rcd_no)
            DB_Grup_buf(i, 1) = Trim(f_grup.grup_code)
            DB_Grup_buf(i, 2) = Trim(f_grup.grup_name)
            DB_Grup_buf(i, 3) = Trim(f_grup.grup_flag)
            DB_Grup_buf(i, 4) = Trim(f_grup.grup_kind)
            i = i + 1
        Loop

        FileClose(fileNo)

    End Sub

    '-----------------------
    '    task table
    '-----------------------
    Public Sub task_file_load()
        ' Loads the task table into f_task_buf and into data_t, an array of the same shape.
        ' Columns 0 to 9 hold the task's own fields, column 10 its middle flag, and columns 11 to
        ' 30 the twenty task_M_no slots.
        Dim i, in_cnt As Integer

        fileName = exfolder & TBL_task
        '            Https://support.microsoft.com/default.aspx?scid=kb;en-us;CHRsz    
        'Len関数違い注意！！
        'B1:=無し     レコード長＝１２４(上記)
        'B2:=有　(Windows2000／NT)     レコード長＝１２６
        'B3:= 無し　(Windows 95/98/MilleniumEdition)     レコード長＝１２４

        FileOpen(fileNo, fileName, OpenMode.Random, , , Microsoft.VisualBasic.Len(f_task))
        in_cnt = LOF(fileNo) \ Microsoft.VisualBasic.Len(f_task)

        If in_cnt >= 0 Then   'デ-タあり
            ReDim f_task_buf(in_cnt, 30)
            ReDim data_t(in_cnt, 30)  'work
            ' Dt_task_cnt, not the array size, bounds the task search in file_sect_cnt_get.
            Dt_last_no = in_cnt
            Dt_task_cnt = in_cnt

        End If
        i = 0
        Do While in_cnt > i
            FileGet(fileNo, f_task, (i + 1))

            f_task_buf(i, 0) = Trim(f_task.rcd_no)
            f_task_buf(i, 1) = Trim(f_task.task_code)
            f_task_buf(i, 2) = Trim(f_task.task_name)
            f_task_buf(i, 3) = Trim(f_task.task_Sday)
            f_task_buf(i, 4) = Trim(f_task.task_red)
            f_task_buf(i, 5) = Trim(f_task.task_green)
            f_task_buf(i, 6) = Trim(f_task.task_bule)
            f_task_buf(i, 7) = Trim(f_task.task_flag)
            f_task_buf(i, 8) = Trim(f_task.task_kind)
            f_task_buf(i, 9) = Trim(f_task.task_year)

            f_task_buf(i, 10) = Trim(f_task.task_M_flag)
            f_task_buf(i, 11) = Trim(f_task.task_M_no1)
            f_task_buf(i, 12) = Trim(f_task.task_M_no2)
            f_task_buf(i, 13) = Trim(f_task.task_M_no3)
            f_task_buf(i, 14) = Trim(f_task.task_M_no4)
            f_task_buf(i, 15) = Trim(f_task.task_M_no5)
            f_task_buf(i, 16) = Trim(f_task.task_M_no6)
            f_task_buf(i, 17) = Trim(f_task.task_M_no7)
            f_task_buf(i, 18) = Trim(f_task.task_M_no8)
            f_task_buf(i, 19) = Trim(f_task.task_M_no9)

            f_task_buf(i, 20) = Trim(f_task.task_M_no10)
            f_task_buf(i, 21) = Trim(f_task.task_M_no11)
            f_task_buf(i, 22) = Trim(f_task.task_M_no12)
            f_task_buf(i, 23) = Trim(f_task.task_M_no13)
            f_task_buf(i, 24) = Trim(f_task.task_M_no14)
            f_task_buf(i, 25) = Trim(f_task.task_M_no15)
            f_task_buf(i, 26) = Trim(f_task.task_M_no16)
            f_task_buf(i, 27) = Trim(f_task.task_M_no17)
            f_task_buf(i, 28) = Trim(f_task.task_M_no18)
            f_task_buf(i, 29) = Trim(f_task.task_M_no19)
            f_task_buf(i, 30) = Trim(f_task.task_M_no20)

            i = i + 1
        Loop

        ' The copy into data_t runs only after the file is closed and covers only rows 0 to in_cnt
        ' - 1, so the extra last row of data_t stays empty; an empty file skips the copy entirely.
        FileClose(fileNo)
        'work copy
        For i = 0 To in_cnt - 1
            data_t(i, 0) = f_task_buf(i, 0)
            data_t(i, 1) = f_task_buf(i, 1)
            data_t(i, 2) = f_task_buf(i, 2)
            data_t(i, 3) = f_task_buf(i, 3)
            data_t(i, 4) = f_task_buf(i, 4)
            data_t(i, 5) = f_task_buf(i, 5)
            data_t(i, 6) = f_task_buf(i, 6)
            data_t(i, 7) = f_task_buf(i, 7)
            data_t(i, 8) = f_task_buf(i, 8)
            data_t(i, 9) = f_task_buf(i, 9)
            data_t(i, 10) = f_task_buf(i, 10)
            data_t(i, 11) = f_task_buf(i, 11)
            data_t(i, 12) = f_task_buf(i, 12)
            data_t(i, 13) = f_task_buf(i, 13)
            data_t(i, 14) = f_task_buf(i, 14)
            data_t(i, 15) = f_task_buf(i, 15)
            data_t(i, 16) = f_task_buf(i, 16)
            data_t(i, 17) = f_task_buf(i, 17)
            data_t(i, 18) = f_task_buf(i, 18)
            data_t(i, 19) = f_task_buf(i, 19)
            data_t(i, 20) = f_task_buf(i, 20)
            data_t(i, 21) = f_task_buf(i, 21)
            data_t(i, 22) = f_task_buf(i, 22)
            data_t(i, 23) = f_task_buf(i, 23)
            data_t(i, 24) = f_task_buf(i, 24)
            data_t(i, 25) = f_task_buf(i, 25)
            data_t(i, 26) = f_task_buf(i, 26)
            data_t(i, 27) = f_task_buf(i, 27)
            data_t(i, 28) = f_task_buf(i, 28)
            data_t(i, 29) = f_task_buf(i, 29)
            data_t(i, 30) = f_task_buf(i, 30)

        Next i

    End Sub
    '-----------------------
    '       task middle
    '-----------------------
    Public Sub task_M_file_load()
        ' Loads the middle-level rows into data_m. Columns 0 to 4 hold the record number, parent
        ' task code, middle code, name and flag, and columns 5 to 24 the twenty task_l_no slots.
        Dim i, in_cnt As Integer

        fileName = exfolder & TBL_task_m
        '            Https://support.microsoft.com/default.aspx?scid=kb;en-us;CHRsz    
        'Len関数違い注意！！
        'B1:=無し     レコード長＝１２４(上記)
        'B2:=有　(Windows2000／NT)     レコード長＝１２６
        'B3:= 無し　(Windows 95/98/MilleniumEdition)     レコード長＝１２４

        FileOpen(fileNo, fileName, OpenMode.Random, , , Microsoft.VisualBasic.Len(f_task_M))
        in_cnt = LOF(fileNo) \ Microsoft.VisualBasic.Len(f_task_M)

        If in_cnt >= 0 Then   'デ-タあり
            ReDim data_m(in_cnt, 24)

            Dm_last_no = in_cnt
            Dm_task_cnt = in_cnt

        End If
        i = 0
        Do While in_cnt > i
            FileGet(fileNo, f_task_M, (i + 1))

            data_m(i, 0) = Trim(f_task_M.rcd_no)
            data_m(i, 1) = Trim(f_task_M.task_code)
            data_m(i, 2) = Trim(f_task_M.task_M_code)
            data_m(i, 3) = Trim(f_task_M.task_M_name)
            data_m(i, 4) = Trim(f_task_M.task_M_flag)

            data_m(i, 5) = Trim(f_task_M.task_l_no1)
            data_m(i, 6) = Trim(f_task_M.task_l_no2)
            data_m(i, 7) = Trim(f_task_M.task_l_no3)
            data_m(i, 8) = Trim(f_task_M.task_l_no4)
            data_m(i, 9) = Trim(f_task_M.task_l_no5)

            data_m(i, 10) = Trim(f_task_M.task_l_no6)
            data_m(i, 11) = Trim(f_task_M.task_l_no7)
            data_m(i, 12) = Trim(f_task_M.task_l_no8)
            data_m(i, 13) = Trim(f_task_M.task_l_no9)
            data_m(i, 14) = Trim(f_task_M.task_l_no10)

            data_m(i, 15) = Trim(f_task_M.task_l_no11)
            data_m(i, 16) = Trim(f_task_M.task_l_no12)
            data_m(i, 17) = Trim(f_task_M.task_l_no13)
            data_m(i, 18) = Trim(f_task_M.task_l_no14)
            data_m(i, 19) = Trim(f_task_M.task_l_no15)

            data_m(i, 20) = Trim(f_task_M.task_l_no16)
            data_m(i, 21) = Trim(f_task_M.task_l_no17)
            data_m(i, 22) = Trim(f_task_M.task_l_no18)
            data_m(i, 23) = Trim(f_task_M.task_l_no19)
            data_m(i, 24) = Trim(f_task_M.task_l_no20)

            i = i + 1
        Loop

        FileClose(fileNo)


    End Sub
    '-----------------------
    '       Task L
    '-----------------------
    Public Sub task_L_file_load()
        Dim i, in_cnt As Integer

        fileName = exfolder & TBL_task_l
        '            Https://support.microsoft.com/default.aspx?scid=kb;en-us;CHRsz    
        'Len関数違い注意！！
        'B1:=無し     レコード長＝１２４(上記)
        'B2:=有　(Windows2000／NT)     レコード長＝１２６
        'B3:= 無し　(Windows 95/98/MilleniumEdition)     レコード長＝１２４

        FileOpen(fileNo, fileName, OpenMode.Random, , , Microsoft.VisualBasic.Len(f_task_L))
        in_cnt = LOF(fileNo) \ Microsoft.VisualBasic.Len(f_task_L)

        If in_cnt >= 0 Then   'デ-タあり
            ' Each L-level row carries its parent task code and middle code in columns 1 and 2,
            ' which file_sect_cnt_get can search with sh_f_no 4.
            ReDim data_l(in_cnt, 5)

            Dl_last_no = in_cnt
            Dl_task_cnt = in_cnt

        End If
        i = 0
        Do While in_cnt > i
            FileGet(fileNo, f_task_L, (i + 1))

            data_l(i, 0) = Trim(f_task_L.rcd_no)
            data_l(i, 1) = Trim(f_task_L.task_code)
            data_l(i, 2) = Trim(f_task_L.task_M_code)

            data_l(i, 3) = Trim(f_task_L.task_L_code)
            data_l(i, 4) = Trim(f_task_L.task_L_name)
            data_l(i, 5) = Trim(f_task_L.task_L_flag)

            i = i + 1
        Loop

        FileClose(fileNo)


    End Sub
    '-----------------------
    '      init file
    '-----------------------
    Public Sub init_file_load()
        ' Loads the settings record into the fixed load_DB_buf slots 0 to 24; load_DB_buf is not
        ' resized here.
        Dim i, in_cnt As Integer
        Dim iS1_year As String
        Dim iS1_month As String
        Dim iE1_month As String
        Dim iS1_year_2 As String
        Dim iS1_month_2 As String
        Dim iE1_month_2 As String

        fileName = exfolder & TBL_init
        '            Https://support.microsoft.com/default.aspx?scid=kb;en-us;CHRsz    
        'Len関数違い注意！！
        'B1:=無し     レコード長＝１２４(上記)
        'B2:=有　(Windows2000／NT)     レコード長＝１２６
        'B3:= 無し　(Windows 95/98/MilleniumEdition)     レコード長＝１２４

        FileOpen(fileNo, fileName, OpenMode.Random, , , Microsoft.VisualBasic.Len(f_init))
        in_cnt = LOF(fileNo) \ Microsoft.VisualBasic.Len(f_init)

        If in_cnt >= 0 Then   'デ-タあり
            I_last_no = in_cnt
            DB_init_cnt = in_cnt

        End If
        i = 0
        ' Every record overwrites the same slots, so when there are several records the last one
        ' wins; an empty file leaves load_DB_buf as it was.
        Do While in_cnt > i
            FileGet(fileNo, f_init, (i + 1))

            load_DB_buf(0) = Trim(f_init.mente_name)
            load_DB_buf(1) = Trim(f_init.mente_pwd)
            load_DB_buf(2) = Trim(f_init.minite_type)

            load_DB_buf(3) = Trim(f_init.kind_1)
            load_DB_buf(4) = Trim(f_init.infm_1)
            load_DB_buf(5) = Trim(f_init.s1_year)
            load_DB_buf(6) = Trim(f_init.s1_month)
            load_DB_buf(7) = Trim(f_init.e1_month)

            load_DB_buf(8) = Trim(f_init.kind_2)
            load_DB_buf(9) = Trim(f_init.infm_2)
            load_DB_buf(10) = Trim(f_init.s2_year)
            load_DB_buf(11) = Trim(f_init.s2_month)
            load_DB_buf(12) = Trim(f_init.e2_month)

            load_DB_buf(13) = Trim(f_init.kind_3)
            load_DB_buf(14) = Trim(f_init.infm_3)
            load_DB_buf(15) = Trim(f_init.s3_year)
            load_DB_buf(16) = Trim(f_init.s3_month)
            load_DB_buf(17) = Trim(f_init.e3_month)

            load_DB_buf(18) = Trim(f_init.kind_4)
            load_DB_buf(19) = Trim(f_init.infm_4)
            load_DB_buf(20) = Trim(f_init.s4_year)
            load_DB_buf(21) = Trim(f_init.s4_month)
            load_DB_buf(22) = Trim(f_init.e4_month)
            load_DB_buf(23) = Trim(f_init.task_kind)

            load_DB_buf(24) = Trim(f_init.bese_time)


            iS1_year = Trim(f_init.s1_year)
            iS1_month = Trim(f_init.s1_month)
            iE1_month = Trim(f_init.e1_month)


            ' Only the first period's year and months are padded to two digits with leading zeros:
            ' "4" becomes "04", while a value of two or more characters stays as it is. The slots
            ' for the other periods keep their unpadded trimmed text.
            iS1_year_2 = iS1_year.PadLeft(2, "0"c)
            iS1_month_2 = iS1_month.PadLeft(2, "0"c)
            iE1_month_2 = iE1_month.PadLeft(2, "0"c)


            load_DB_buf(5) = iS1_year_2
            load_DB_buf(6) = iS1_month_2
            load_DB_buf(7) = iE1_month_2

            i = i + 1
        Loop

        FileClose(fileNo)


    End Sub
    '******************************************
    '　sect file cnt
    '******************************************
    Public Function file_sect_cnt_get(ByVal sh_str As String, _
                                      ByVal sh_f_no As Integer, _
                                      ByVal idx As Integer) As Integer

        ' Counts the rows whose column idx equals sh_str exactly, in the array chosen by sh_f_no:
        ' 0 job, 1 staff, 2 task, 3 middle, 4 L, 5 group. Any other number returns 0. The matching
        ' loader must have run, since its count bounds the loop, and idx must lie within that
        ' array's columns.
        Dim i, cnt As Integer
        Dim st_str As String

        cnt = 0
        Select Case sh_f_no
            Case 0  'job
                For i = 0 To DB_job_cnt - 1
                    st_str = job_buf(i, idx)
                    If sh_str = st_str Then

                        cnt = cnt + 1

                    End If
                Next
            Case 1  'staff
                For i = 0 To DB_staff_cnt - 1
                    st_str = f_staff_buf(i, idx)
                    If sh_str = st_str Then

                        cnt = cnt + 1

                    End If
                Next
            Case 2  'task
                For i = 0 To Dt_task_cnt - 1
                    st_str = f_task_buf(i, idx)
                    If sh_str = st_str Then

                        cnt = cnt + 1
                        ' This is overwritten on each hit, so it ends at the last matching row;
                        ' matches at rows 1 and 4 return 2 and leave 4 here. With no match it
                        ' keeps its previous value, so check the returned count first.
                        Dt_task_sect_rcdno = i
                    End If
                Next
            Case 3
                For i = 0 To Dm_task_cnt - 1
                    st_str = data_m(i, idx)
                    If sh_str = st_str Then

                        cnt = cnt + 1
                        Dm_task_sect_rcdno = i
                    End If
                Next
            Case 4
                For i = 0 To Dl_task_cnt - 1
                    st_str = data_l(i, idx)
                    If sh_str = st_str Then

                        cnt = cnt + 1
                        Dl_task_sect_rcdno = i
                    End If
                Next
            Case 5  'grup
                For i = 0 To DB_grup_cnt - 1
                    st_str = DB_Grup_buf(i, idx)
                    If sh_str = st_str Then

                        cnt = cnt + 1

                    End If
                Next

        End Select

        Return cnt
    End Function

    ''' <summary>
    ''' Adds two times written as hours:minutes and returns "H:MM"; job_total_list uses it for
    ''' running sums that start from "".
    ''' </summary>
    Function total_time_pr(ByVal h_time As String, ByVal L_time As String) As String
        Dim cnt As Integer
        Dim length As Integer
        Dim w1_time As String
        Dim s_w_min As String
        Dim w3_time As String
        Dim s_kei As String

        Dim h_resave As String
        Dim L_resave As String
        Dim h_tyc_s As String

        Dim w_hour As String
        Dim w_min As String

        Dim h_tyc As Double

        ' Dropping the colons turns each time into one number worth hours * 100 + minutes, so
        ' "1:30" becomes 130.
        length = Len(h_time)
        For cnt = 1 To length
            w1_time = Mid(h_time, cnt, 1)
            If w1_time <> ":" Then
                h_resave = h_resave & w1_time
            End If
        Next cnt
        length = Len(L_time)
        For cnt = 1 To length
            w1_time = Mid(L_time, cnt, 1)
            If w1_time <> ":" Then
                L_resave = L_resave & w1_time

            End If
        Next cnt

        h_tyc = Val(h_resave) + Val(L_resave)
        ' Adding two such numbers carries minutes in base 100, so when the minute parts reach 60
        ' or more, adding 40 turns that into a base-60 carry. For "1:30" plus "0:45": 130 + 45 =
        ' 175, the minutes give 30 + 45 = 75, and 175 + 40 = 215, which reads as 2:15.
        If (Val(h_resave) Mod 100) + (Val(L_resave) Mod 100) >= 60 Then
            h_tyc = h_tyc + 40
        End If
        h_tyc_s = CStr(h_tyc)
        length = Len(h_tyc_s)
        ' The last two digits are the minutes and the rest are the hours; a result of one or two
        ' digits, such as 15, gets hour 0.
        If length > 2 Then

            length = length - 2
            w_hour = VB.Left(h_tyc_s, length)
        Else
            w_hour = 0
        End If
        s_w_min = VB.Right(h_tyc_s, 2)
        ' A minute part still at 60 or more after the step above is carried into the hour here.
        If CDbl(s_w_min) >= 60 Then
            w_hour = CStr(CDbl(w_hour) + 1)
            w3_time = CStr(CDbl(s_w_min) - 60)

            w_min = w3_time.PadLeft(2, "0"c)

        Else
            w_min = s_w_min.PadLeft(2, "0"c)
        End If
        ' Minutes are padded to two digits, so a sum of 5 gives "0:05"; hours are not padded.
        s_kei = w_hour & ":" & w_min

        total_time_pr = s_kei

    End Function

    '******************************************
    '　集計（個人別・項目別・月間・年間の各集計画面）
    '　w_day  : 集計する期間 "yyyy/MM"（月）または "yyyy"（年）。日付の先頭と比べる
    '　w_staff: スタッフコード（"" は全スタッフ）
    '　w_task : 項目 tree_sect_text の形 "00001:大--->00010:中--->00100:小"（"" は全項目）
    '　g_col  : まとめる列 D_JOB_TCODE（大項目ごと）または D_JOB_SCODE（スタッフごと）
    '******************************************
    Public Sub job_total_list(ByVal lv As ListView, ByVal w_day As String, ByVal w_staff As String, _
                              ByVal w_task As String, ByVal g_col As Integer)
        ' t_col maps each level of the chosen item path (large, middle, small) to the job column
        ' holding that level's code, so w_task may split into at most three parts.
        Dim t_col() As Integer = {D_JOB_TCODE, D_JOB_MCO, D_JOB_LCO}
        Dim t_code() As String
        Dim g_buf(,) As String
        Dim g_cnt, i, j As Integer
        Dim hit As Boolean
        Dim w_total As String

        Call job_file_load()
        ' g_buf holds one row per distinct g_col value: the code, the display name and the running
        ' time total. There can be no more groups than job rows, so DB_job_cnt + 1 rows are
        ' enough.
        ReDim g_buf(DB_job_cnt, 2)
        ' An empty w_task splits into a single "" element, which the level test skips, so every
        ' item passes. "00001:大--->00010:中" gives two parts, checked against the large and middle
        ' code columns.
        t_code = Split(w_task, "--->")
        g_cnt = 0

        ' Left with Len(w_day) compares only the date prefix. A value in yyyy/MM form matches
        ' every day of that month, a yyyy value matches the whole year, and "" matches every row.
        For i = 0 To DB_job_cnt - 1
            ' 削除されたデータは日付が空なので、どの期間とも合わない
            hit = (Left(job_buf(i, D_JOB_IDAY), Len(w_day)) = w_day)
            ' An empty w_staff turns the staff filter off.
            If w_staff <> "" And job_buf(i, D_JOB_SCODE) <> w_staff Then
                hit = False
            End If
            ' 選んだ項目の階層（大・中・小）ごとにコード（先頭5文字）を比べる
            For j = 0 To UBound(t_code)
                ' Only the first five characters of each level are compared with the job's code
                ' column, and an empty level is not tested.
                If t_code(j) <> "" And Left(t_code(j), 5) <> job_buf(i, t_col(j)) Then
                    hit = False
                End If
            Next
            If hit Then
                ' This is a linear search for an existing group. When none matches, the For loop
                ' ends with j equal to g_cnt, even when g_cnt is 0, and that is the slot the new
                ' group takes.
                For j = 0 To g_cnt - 1
                    If g_buf(j, 0) = job_buf(i, g_col) Then Exit For
                Next
                If j = g_cnt Then
                    g_buf(j, 0) = job_buf(i, g_col)
                    ' 名称の列はコードの列の3つ後ろ（D_JOB_SNAME, D_JOB_TNAME）
                    g_buf(j, 1) = job_buf(i, g_col + 3)
                    g_buf(j, 2) = ""
                    g_cnt = g_cnt + 1
                End If
                ' The job's D_JOB_ITEM value is added to the group's total, which starts at "" for
                ' a new group.
                g_buf(j, 2) = total_time_pr(g_buf(j, 2), job_buf(i, D_JOB_ITEM))
            End If
        Next

        ' Clear removes both the items and the columns, so the headers are rebuilt on every call;
        ' the first column's title follows the grouping column.
        lv.Clear()
        With lv
            .GridLines = True '項目の間に罫線 
            .View = View.Details 'Viewの設定
            If g_col = D_JOB_SCODE Then
                .Columns.Add("     スタッフ名", 200, HorizontalAlignment.Left)
            Else
                .Columns.Add("     大項目名", 200, HorizontalAlignment.Left)
            End If
            .Columns.Add("業務時間", 100, HorizontalAlignment.Right)
        End With

        ' When nothing matches, only the headers remain and a message is shown instead of rows.
        If g_cnt = 0 Then
            MsgBox(data_not_msg, MsgBoxStyle.OkOnly, Msg_titl)
            Exit Sub
        End If

        ' The grand total re-adds the group totals in the same "H:MM" form, starting from "". It
        ' goes in a final 合計 row after the groups, which appear in the order they were first met
        ' in the job file.
        w_total = ""
        For j = 0 To g_cnt - 1
            lv.Items.Add(g_buf(j, 1)).SubItems.Add(g_buf(j, 2))
            w_total = total_time_pr(w_total, g_buf(j, 2))
        Next
        lv.Items.Add("合計").SubItems.Add(w_total)

    End Sub

End Module
