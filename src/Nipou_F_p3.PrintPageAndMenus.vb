' Draws a printed daily-report page, answers the form's menu commands, exports jobs to CSV, saves
' pending changes on save, exit and close, and builds the seven-day list tab. Job rows flow from
' job_buf into the per-day buffer sect_job_buf. job_name_day_get fills that buffer with the rows
' that match a code in column 3 and the day Slct_day. The list tab needs tab1_sect_day filled by
' tab1_sect_day_get before tab1_list_View_hyj reads it and calls load_data for each day.
' Database_set runs only when ChgData_chk returns 1, and save_on is held at 1 for the duration of
' that call.
Option Strict Off
Option Explicit On

Partial Public Class Nipou_F_p3
	Inherits System.Windows.Forms.Form

	'****************************************************
	'* PrintDocument1_PrintPageイベント
	'* 内容: 印刷する
	'****************************************************
	Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
		Dim g As Graphics

		'黒色のボールペンを作成
		Dim blackPen As New Pen(Color.Black, 0.2) '細いペン
		Dim blackPen2 As New Pen(Color.Black, 0.5) '太いペン

		Dim blackBrush As Brush

		'ブラシの作成
		blackBrush = Brushes.Black '黒

		Dim iX, iY As Integer

		Dim i, j, k As Integer
		Dim lineX() As Integer
		Dim bufX() As Integer

		Dim Gfont2, Gfont3, Gfont5 As Font

		'Graphicsオブジェクトを取得する
		g = e.Graphics

		'単位をmmに設定する
		g.PageUnit = GraphicsUnit.Millimeter

		Dim wYear, w_month, w_day As String

		Dim tmp As String

		'フォントの作成
		Gfont2 = New Font("ＭＳ ゴシック", 12)

		Dim MOJI As String = "入力者氏名：" & ComboBox1.Text
		' Coordinates are millimetres because PageUnit was set above; the name sits at y=24, just
		' above the grid's top rule at y=30.
		g.DrawString(MOJI, Gfont2, blackBrush, 15, 24)

		Dim WS_buf, ws, ws2, wt, wq, wr, wt2, ymd, w_toS As String
		Dim wlen, sx, sy, tx, ty, x2poit, rlen, w_cnt, w_rng, y As Integer

		'罫線の位置
		ReDim lineX(8)
		' These are the x positions in mm of the nine vertical rules, and each consecutive pair
		' bounds a column: 15–35 is the date column and 195–280 is the widest one.
		lineX(0) = 15
		lineX(1) = 35
		lineX(2) = 45
		lineX(3) = 55
		lineX(4) = 95
		lineX(5) = 140
		lineX(6) = 185
		lineX(7) = 195
		lineX(8) = 280

		'縦線
		sx = 15
		sy = 30
		tx = 15
		ty = 135
		' j runs 1 to 9 so lineX(j - 1) visits indices 0 to 8; every vertical rule spans y=30 to
		' y=135.
		For j = 1 To 9
			sx = lineX(j - 1)
			tx = sx
			g.DrawLine(blackPen, sx, sy, tx, ty)
		Next

		'横線
		sx = 15
		sy = 30
		tx = 280
		ty = 30
		' Thick rules at y=30 and y=35 frame the header row. Nineteen thin rules then follow at
		' y=40, 45 … 130, starting at lineX(1)=35 so the left column stays open. After the loop sy
		' is 135, where the thick bottom rule meets the ends of the vertical rules.
		g.DrawLine(blackPen2, sx, sy, tx, ty)
		sy = sy + 5
		ty = ty + 5
		g.DrawLine(blackPen2, sx, sy, tx, ty)
		sy = sy + 5
		ty = ty + 5
		sx = lineX(1)
		tx = 280
		For k = 1 To 19
			g.DrawLine(blackPen, sx, sy, tx, ty)
			sy = sy + 5
			ty = ty + 5
		Next
		sx = 15
		tx = 280
		g.DrawLine(blackPen2, sx, sy, tx, ty)

		'フォントの作成
		Gfont3 = New Font("ＭＳ ゴシック", 8)

		'今日の日付を取得
		wYear = CStr(Today.Year)
		w_day = CStr(Today.Day)
		w_month = CStr(Today.Month)
		MOJI = wYear & "年" & w_month & "月" & w_day & "日"
		' Today's date is drawn without zero padding, so month 3 and day 7 give "…年3月7日", placed
		' at x=250 with the 12-point font.
		g.DrawString(MOJI, Gfont2, blackBrush, 250, 24)

		' These are the x positions of the header captions, each just inside its column from
		' lineX; for example, bufX(3)=70 lies between lineX(3)=55 and lineX(4)=95.
		ReDim bufX(7)
		bufX(0) = 22
		bufX(1) = 37
		bufX(2) = 47
		bufX(3) = 70
		bufX(4) = 113
		bufX(5) = 158
		bufX(6) = 185
		bufX(7) = 230

		tmp = "日付"
		' Header captions all go at y=31, inside the 30–35 band; most come from label texts on the
		' form.
		g.DrawString(tmp, Gfont3, blackBrush, bufX(0), 31)
		g.DrawString(Label7.Text, Gfont3, blackBrush, bufX(1), 31)
		g.DrawString(Label8.Text, Gfont3, blackBrush, bufX(2), 31)
		g.DrawString(Label9.Text, Gfont3, blackBrush, bufX(3), 31)
		g.DrawString(Label10.Text, Gfont3, blackBrush, bufX(4), 31)
		g.DrawString(Label11.Text, Gfont3, blackBrush, bufX(5), 31)

		tmp = "実時間"
		g.DrawString(tmp, Gfont3, blackBrush, bufX(6), 31)
		g.DrawString(Label13.Text, Gfont3, blackBrush, bufX(7), 31)
		i = 0

		' The left column shows p_date_hyj(1) & "/" & p_date_hyj(2) at y=84, then the S-time
		' caption at y=92 and Lab_stotal at y=96.
		iX = 22
		iY = 84
		ymd = p_date_hyj(2)
		wt2 = p_date_hyj(1)
		ymd = wt2 & "/" & ymd
		g.DrawString(ymd, Gfont3, blackBrush, iX, iY)

		iX = 18
		iY = 92
		w_toS = "S時間合計"
		g.DrawString(w_toS, Gfont3, blackBrush, iX, iY)

		iX = 21
		iY = 96
		w_toS = Me.Lab_stotal.Text
		g.DrawString(w_toS, Gfont3, blackBrush, iX, iY)

		Gfont5 = New Font("ＭＳ ゴシック", 6)

		' Each grid row consumes seven consecutive entries of textboxArray, taken in order through
		' w_cnt, so the array's order must match the column order drawn here.
		textboxArray = GetControlArrayByName(Me, "TextBox")

		' w_cnt indexes textboxArray, x2poit is the field's x and w_rng is the row's y. The first
		' row starts at y=37, inside the 35–40 band, and each row moves down 5 mm.
		w_cnt = 0
		x2poit = 36
		w_rng = 37
		For y = 0 To MAX_LINE_S

			' Two time-style fields are drawn at x=36 and x=46. The last three characters go at
			' x+3 and the rest is right-aligned to width 3 at x-0.5, so "9:30" gives ":30" at 39
			' and "  9" at 35.5.
			For i = 1 To 2

				WS_buf = textboxArray(w_cnt).Text

				If WS_buf <> "" Then
					wlen = Len(WS_buf)

					wq = Strings.Right(WS_buf, 3)
					g.DrawString(wq, Gfont5, blackBrush, x2poit + 3, w_rng)

					rlen = wlen - 3
					wq = Strings.Left(WS_buf, rlen)

					wr = wq.PadLeft(3)
					g.DrawString(wr, Gfont5, blackBrush, x2poit - 0.5, w_rng)
				End If
				w_cnt = w_cnt + 1
				x2poit = x2poit + 10

			Next

			' The next three fields are drawn whole at x=56, 96 and 141, each 1 mm inside
			' lineX(3), lineX(4) and lineX(5).
			x2poit = 56
			ws2 = textboxArray(w_cnt).Text

			If ws2 <> "" Then
				g.DrawString(ws2, Gfont5, blackBrush, x2poit, w_rng)
			End If
			w_cnt = w_cnt + 1

			x2poit = 96
			ws2 = textboxArray(w_cnt).Text

			If ws2 <> "" Then
				g.DrawString(ws2, Gfont5, blackBrush, x2poit, w_rng)
			End If
			w_cnt = w_cnt + 1

			x2poit = 141
			ws2 = textboxArray(w_cnt).Text

			If ws2 <> "" Then
				g.DrawString(ws2, Gfont5, blackBrush, x2poit, w_rng)
			End If
			w_cnt = w_cnt + 1

			' This field is split the same way as the two time fields, in the 185–195 column.
			x2poit = 187
			wt = textboxArray(w_cnt).Text

			If wt <> "" Then
				wlen = Len(wt)
				wq = Strings.Right(wt, 3)
				g.DrawString(wq, Gfont5, blackBrush, x2poit + 3, w_rng)

				rlen = wlen - 3
				wq = Strings.Left(wt, rlen)
				wr = wq.PadLeft(3)
				g.DrawString(wr, Gfont5, blackBrush, x2poit - 0.5, w_rng)
			End If
			w_cnt = w_cnt + 1

			' The seventh field of the row is drawn whole in the 195–280 column.
			x2poit = 196
			ws = textboxArray(w_cnt).Text

			If ws <> "" Then
				g.DrawString(ws, Gfont5, blackBrush, x2poit, w_rng)
			End If
			w_cnt = w_cnt + 1

			' Move to the next row 5 mm lower and reset x for its first field.
			w_rng = w_rng + 5
			x2poit = 36
		Next

		' The pens and fonts made for this page are released with it.
		blackPen.Dispose()
		blackPen2.Dispose()
		For Each f As Font In {Gfont2, Gfont3, Gfont5}
			f.Dispose()
		Next
	End Sub

	''' <summary>
	''' Each of these menu handlers shows its dialog modally and disposes it after ShowDialog
	''' returns, since a form shown with ShowDialog is not disposed when it closes.
	''' </summary>
	Private Sub mnuttl_prvt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuttl_prvt.Click
		Dim frm_obj As New f_Private_p1

		frm_obj.ShowDialog()

		frm_obj.Dispose()
	End Sub

	Private Sub mnuttl_task_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuttl_task.Click
		Dim frm_obj As New f_task_total_p1

		frm_obj.ShowDialog()

		frm_obj.Dispose()
	End Sub

	Private Sub mnuttl_month_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuttl_month.Click
		Dim frm_obj As New f_Month_Gtotal_p1

		frm_obj.ShowDialog()

		frm_obj.Dispose()

	End Sub

	Private Sub mnuttl_year_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuttl_year.Click
		Dim frm_obj As New f_Year_Gtotal_p1

		frm_obj.ShowDialog()

		frm_obj.Dispose()
	End Sub

	''' <summary>
	''' staff_cmb_set runs only after the staff dialog has closed, so it sees whatever that dialog
	''' left behind.
	''' </summary>
	Private Sub mnu_Upstaff_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnu_Upstaff.Click
		Dim frm_obj As New f_staff_set

		frm_obj.ShowDialog()
		frm_obj.Dispose()

		staff_cmb_set()

	End Sub

	''' <summary>
	''' After the task dialog closes, task names are reloaded first and then both task trees are
	''' redrawn, in that order.
	''' </summary>
	Private Sub mnu_Uptask_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnu_Uptask.Click
		Dim frm_obj As New f_task_set

		frm_obj.ShowDialog()

		frm_obj.Dispose()

		Task_Name_set()

		Tree_task_Disp()
		Tree_task_Data_Disp()
	End Sub

	''' <summary>
	''' After the settings dialog closes, SE_time_set runs before day_chg_load.
	''' </summary>
	Private Sub MenuItem4_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
		Dim frm_obj As New init_set_p1

		frm_obj.ShowDialog()

		frm_obj.Dispose()

		SE_time_set()

		day_chg_load()
	End Sub

	Private Sub Menu_ver_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_ver.Click
		Dim frm_obj As New f_ver

		frm_obj.ShowDialog()

		frm_obj.Dispose()

	End Sub

	Private Sub Menu_http_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

	End Sub

	Private Sub Menu_help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_help.Click
		Dim app_path, s As String

		s = "\nippo_help.chm"

		' The help file path is StartupPath plus "\nippo_help.chm". HelpProvider1 also takes it as
		' its namespace, and Help.ShowHelp then opens its table of contents straight away.
		app_path = System.Windows.Forms.Application.StartupPath & s
		With HelpProvider1
			.HelpNamespace = app_path
			.SetShowHelp(Me, True)
			.ResetShowHelp(Me)
			.SetHelpNavigator(Me, HelpNavigator.TableOfContents)

			Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpNavigator.TableOfContents, app_path)
		End With

	End Sub

	Private Sub mnu_kikan_set_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

	End Sub

	Private Sub mnu_DBexport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnu_DBexport.Click
		export_make()
	End Sub

	Sub export_make()
		Dim filename, dir_path, file_path, w_nempi, w_tukei, w_hizuke, w_year, w_month As String

		'作成日時
		w_year = Today.Year
		w_month = Today.Month
		w_hizuke = Today.Day

		'日付を生成
		w_tukei = w_month.PadLeft(2, "0"c)
		w_nempi = w_hizuke.PadLeft(2, "0"c)
		filename = w_year & w_tukei & w_nempi

		'タスクファイルを読み込む
		Call job_file_load()

		' When job_file_load leaves no rows (DB_job_cnt = 0), the export stops before any message,
		' folder or file is made.
		If DB_job_cnt - 1 = -1 Then
			Exit Sub
		End If

		'ファイル名を作る
		dir_path = System.Windows.Forms.Application.StartupPath & "\export\"

		' The output name is fixed, so each export replaces the previous file in the export folder
		' beneath StartupPath.
		file_path = dir_path & "コウ助_Ｊｒ.csv"

		MsgBox("コウ助_Ｊｒで入力されたデータのCSVファイルを作成します", MsgBoxStyle.OkOnly, Msg_titl)

		'フォルダ有無チェック
		If System.IO.Directory.Exists(dir_path) = False Then
			'無ければフォルダ作成
			System.IO.Directory.CreateDirectory(dir_path)
		End If

		Dim w_str As String

		' Append is False, so the file is overwritten, and the text is written in Shift-JIS.
		Dim file As New System.IO.StreamWriter(file_path, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
		Dim juguncnt As Integer
		' Each job_buf row becomes one line of fifteen fields, taken from columns 8, 6, 3, 5, 7,
		' 4, 9, 10, 11, 17, 12, 13, 14, 15 and 16. Only columns 6, 7, 12, 14 and 16 pass through
		' csv_field; the rest are written as they are.
		For juguncnt = 0 To DB_job_cnt - 1

			'入力日
			w_str = job_buf(juguncnt, 8) & ","
			w_str = w_str & csv_field(job_buf(juguncnt, 6)) & ","
			w_str = w_str & job_buf(juguncnt, 3) & ","
			w_str = w_str & job_buf(juguncnt, 5) & ","
			w_str = w_str & csv_field(job_buf(juguncnt, 7)) & ","
			w_str = w_str & job_buf(juguncnt, 4) & ","
			w_str = w_str & job_buf(juguncnt, 9) & ","
			w_str = w_str & job_buf(juguncnt, 10) & ","
			w_str = w_str & job_buf(juguncnt, 11) & ","
			w_str = w_str & job_buf(juguncnt, 17) & ","
			w_str = w_str & csv_field(job_buf(juguncnt, 12)) & ","
			w_str = w_str & job_buf(juguncnt, 13) & ","
			w_str = w_str & csv_field(job_buf(juguncnt, 14)) & ","
			w_str = w_str & job_buf(juguncnt, 15) & ","
			w_str = w_str & csv_field(job_buf(juguncnt, 16))

			file.WriteLine(w_str)

		Next
		file.Close()

		MsgBox("作成が終了しました", MsgBoxStyle.OkOnly, Msg_titl)

	End Sub

	''' <summary>A name or memo as a CSV field: quoted, with quotes doubled, when it holds a comma, a quote or a line break.</summary>
	Private Function csv_field(ByVal w As String) As String
		' For example, a,b becomes "a,b" and say "hi" becomes "say ""hi""", while text with none
		' of the four characters is returned unchanged.
		If w.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) < 0 Then Return w
		Return """" & w.Replace("""", """""") & """"
	End Function

	Private Sub mnu_kikan_exp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

	End Sub

	''' <summary>
	''' save_on is 1 only while Database_set runs and is reset to 0 afterwards; nothing is saved
	''' unless ChgData_chk returns 1.
	''' </summary>
	Private Sub mnuUpdate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuUpdate.Click
		Dim iii As Integer
		iii = ChgData_chk()

		If iii = 1 Then
			Me.save_on = 1

			Database_set()

			Me.save_on = 0
		End If
	End Sub

	Private Sub MenuItem8_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuItem8.Click
		Dim iii As Integer
		iii = ChgData_chk()
		If iii = 1 Then
			Me.save_on = 1

			Database_set()

			Me.save_on = 0
		End If
		' Close raises Closing, whose handler calls ChgData_chk again after this save.
		Me.Hide()
		Me.Close()
	End Sub

	''' <summary>
	''' Cancel is never set, so the form closes whether or not a save was needed.
	''' </summary>
	Private Sub frmNipou_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.Closing
		Dim iii As Integer
		iii = ChgData_chk()

		If iii = 1 Then
			Me.save_on = 1

			Call Database_set()

			Me.save_on = 0
		End If
	End Sub

	''' <summary>
	''' Collects into sect_job_buf the job_buf rows whose column 3 equals w_code and whose column 8
	''' equals Slct_day, and sets sect_job_cnt to the number found. The buffer gets saki + 1 rows,
	''' with saki coming from file_sect_cnt_get, so at most that many matches fit. Columns 0 to 17
	''' are copied, and columns 18 to 22 stay empty from the clearing loop, which needs DEF_KNO_E to
	''' be at least 23.
	''' </summary>
	Private Sub job_name_day_get(ByVal w_code As String)

		Dim Get_Data As String
		Dim wkcode As String
		Dim i As Integer
		Dim o, p, r As Integer
		Dim saki As Integer
		'入力項目をファイル内容から抽出する
		r = 3
		p = 0
		saki = file_sect_cnt_get(w_code, p, r)
		ReDim sect_job_buf(saki, DEF_KNO_E - 1)
		Dim p_cnt As Integer

		For p_cnt = 0 To saki - 1
			For i = 0 To 22
				sect_job_buf(p_cnt, i) = ""
			Next i
		Next p_cnt

		o = 0

		For p_cnt = 0 To DB_job_cnt - 1

			Get_Data = job_buf(p_cnt, r)

			If w_code = Get_Data Then
				wkcode = job_buf(p_cnt, 8)
				If Slct_day = wkcode Then
					sect_job_buf(o, 0) = job_buf(p_cnt, 0)
					sect_job_buf(o, 1) = job_buf(p_cnt, 1)
					sect_job_buf(o, 2) = job_buf(p_cnt, 2)
					sect_job_buf(o, 3) = job_buf(p_cnt, 3)
					sect_job_buf(o, 4) = job_buf(p_cnt, 4)
					sect_job_buf(o, 5) = job_buf(p_cnt, 5)
					sect_job_buf(o, 6) = job_buf(p_cnt, 6)
					sect_job_buf(o, 7) = job_buf(p_cnt, 7)
					sect_job_buf(o, 8) = job_buf(p_cnt, 8)
					sect_job_buf(o, 9) = job_buf(p_cnt, 9)
					sect_job_buf(o, 10) = job_buf(p_cnt, 10)
					sect_job_buf(o, 11) = job_buf(p_cnt, 11)
					sect_job_buf(o, 17) = job_buf(p_cnt, 17)

					sect_job_buf(o, 12) = job_buf(p_cnt, 12)
					sect_job_buf(o, 13) = job_buf(p_cnt, 13)
					sect_job_buf(o, 14) = job_buf(p_cnt, 14)
					sect_job_buf(o, 15) = job_buf(p_cnt, 15)
					sect_job_buf(o, 16) = job_buf(p_cnt, 16)

					o = o + 1
				End If
			End If

		Next
		sect_job_cnt = o

	End Sub

	''' <summary>
	''' tab_control_no records the selected tab. Tab 0 re-enables save and delete, while tab 1
	''' disables them and rebuilds the list.
	''' </summary>
	Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
		Dim tab_no As Integer


		tab_no = TabControl1.SelectedIndex
		tab_control_no = tab_no


		Select Case tab_no

			Case 0

				'新規入力
				Call btn_nothing_chk(0)
			Case 1

				'一覧表示

				Call btn_nothing_chk(1)
				Call tab1_list_main()

		End Select
	End Sub

	''' <summary>
	''' The dates must be set first, because the list reads tab1_sect_day.
	''' </summary>
	Private Sub tab1_list_main()


		'月の一週分の日付をセット Tab1_sect_day()
		Call tab1_sect_day_get() '一覧表示開始日付

		'一覧表示 メイン
		Call tab1_list_View_hyj()
	End Sub
	''' <summary>
	''' Save and delete are usable only on the new-entry tab; any other w_kind leaves them as they
	''' are.
	''' </summary>
	Private Sub btn_nothing_chk(ByVal w_kind As Integer)
		'新規登録と一覧表示を切り替えたとき、使用不可にするボタン

		Select Case w_kind
			Case 0
				Me.btnsave.Enabled = True
				Me.btnDel.Enabled = True
			Case 1
				Me.btnsave.Enabled = False
				Me.btnDel.Enabled = False


		End Select

	End Sub
	''' <summary>
	''' Fills ListView1 with seven days of jobs for Slct_Name(0, 0), ending at Slct_day.
	''' </summary>
	Private Sub tab1_list_View_hyj()
		Dim w_staff As String
		Dim wkdate As String
		Dim d1 As String
		Dim i, j, k As Integer
		Dim w_Bctime, w_memo, w_Ejikan, w_SCname, w_Sjikan As String
		Dim w_MCname, w_LCname As String

		w_staff = Slct_Name(0, 0)

		'1.表示するデータを読み込む
		Call job_data_read()
		' Clear removes columns as well as items, so the eight columns are added again on every
		' call.
		ListView1.Clear()

		With ListView1
			.GridLines = True '項目の間に罫線 
			.View = View.Details 'Viewの設定
			.Columns.Add("   日 付 ", 100, HorizontalAlignment.Center)
			.Columns.Add("開始時間", 80, HorizontalAlignment.Right)
			.Columns.Add("終了時間", 80, HorizontalAlignment.Right)
			.Columns.Add("     大項目名", 160, HorizontalAlignment.Left)
			.Columns.Add("     中項目名", 160, HorizontalAlignment.Left)
			.Columns.Add("     小項目名", 160, HorizontalAlignment.Left)
			.Columns.Add("業務時間", 80, HorizontalAlignment.Right)
			.Columns.Add("           　　　 M　E　M　O", 420, HorizontalAlignment.Left)
		End With

		'読み込んだデータを一日づつに分ける
		j = 0
		' With no staff name, only the column headers are shown.
		If w_staff <> "" Then

			For k = 0 To 6

				'一日のtask_buf()を読む
				d1 = tab1_sect_day(k) '一日の日付

				Call load_data(w_staff, d1)

				' A day without jobs still gets one row: the date plus seven empty subitems, one
				' for each remaining column.
				If sect_job_cnt = 0 Then

					ListView1.Items.Add(d1, j)
					ListView1.Items(j).SubItems.Add("")
					ListView1.Items(j).SubItems.Add("")
					ListView1.Items(j).SubItems.Add("")
					ListView1.Items(j).SubItems.Add("")
					ListView1.Items(j).SubItems.Add("")
					ListView1.Items(j).SubItems.Add("")
					ListView1.Items(j).SubItems.Add("")
					j = j + 1
				Else
					wkdate = ""

					For i = 0 To sect_job_cnt - 1
						w_SCname = sect_job_buf(i, 7)
						w_Sjikan = sect_job_buf(i, 9)
						w_Ejikan = sect_job_buf(i, 10)
						w_Bctime = sect_job_buf(i, 11)
						w_memo = sect_job_buf(i, 12)
						w_MCname = sect_job_buf(i, 14)
						w_LCname = sect_job_buf(i, 16)
						' Only the first job of a day carries the date; later jobs of that day
						' show an empty date cell.
						If wkdate = "" Then

							' The second argument is an image index; j also tracks the new item's
							' position, since every Add appends one item.
							ListView1.Items.Add(d1, j)

							wkdate = d1
						Else
							ListView1.Items.Add("", j)
						End If

						' The subitems follow the column order, taken from sect_job_buf columns 9
						' (start), 10 (end), 7 (large), 14 (middle), 16 (small), 11 (time) and 12
						' (memo).
						ListView1.Items(j).SubItems.Add(w_Sjikan)
						ListView1.Items(j).SubItems.Add(w_Ejikan)
						ListView1.Items(j).SubItems.Add(w_SCname)
						ListView1.Items(j).SubItems.Add(w_MCname)
						ListView1.Items(j).SubItems.Add(w_LCname)

						ListView1.Items(j).SubItems.Add(w_Bctime)
						ListView1.Items(j).SubItems.Add(w_memo)

						j = j + 1
					Next
				End If
			Next

		End If

	End Sub

	''' <summary>
	''' Fills tab1_sect_day(0..6) with the seven days ending at Slct_day, oldest first; if Slct_day
	''' is a Friday, the range runs from the Saturday before to that Friday.
	''' </summary>
	Private Sub tab1_sect_day_get()

		Const MAX_TAB1_DAY As Short = 6
		Dim wDay1 As Date
		Dim i As Integer

		wDay1 = Slct_day

		tab1_sect_day(MAX_TAB1_DAY) = Slct_day

		For i = MAX_TAB1_DAY - 1 To 0 Step -1
			wDay1 = wDay1.AddDays(-1)
			tab1_sect_day(i) = wDay1
		Next i

		' The label shows the first and last day of that range.
		Lab_week.Text = tab1_sect_day(0) & "～" & tab1_sect_day(MAX_TAB1_DAY)
		Me.Label2.Text = "までの入力データ一覧"

	End Sub

	''' <summary>
	''' Every one of these text box click handlers does the same two things: it calls
	''' task_slct_color(0) and hides cmbTime.
	''' </summary>
	Private Sub TextBox4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox4.Click
		Call task_slct_color(0)
		Me.cmbTime.Visible = False
	End Sub
	Private Sub TextBox5_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox5.Click
		Call task_slct_color(0)
		Me.cmbTime.Visible = False
	End Sub
	Private Sub TextBox11_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox11.Click
		Call task_slct_color(0)
		Me.cmbTime.Visible = False
	End Sub
	Private Sub TextBox12_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox12.Click
		Call task_slct_color(0)
		Me.cmbTime.Visible = False
	End Sub
	Private Sub TextBox18_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox18.Click
		Call task_slct_color(0)
		Me.cmbTime.Visible = False
	End Sub
	Private Sub TextBox19_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox19.Click
		Call task_slct_color(0)
		Me.cmbTime.Visible = False
	End Sub
	Private Sub TextBox25_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox25.Click
		Call task_slct_color(0)
		Me.cmbTime.Visible = False
	End Sub
	Private Sub TextBox26_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox26.Click
		Call task_slct_color(0)
		Me.cmbTime.Visible = False
	End Sub
	Private Sub TextBox32_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox32.Click
		Call task_slct_color(0)
		Me.cmbTime.Visible = False
	End Sub
	Private Sub TextBox33_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox33.Click
		Call task_slct_color(0)
		Me.cmbTime.Visible = False
	End Sub
	Private Sub TextBox39_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox39.Click
		Call task_slct_color(0)
		Me.cmbTime.Visible = False
	End Sub
	Private Sub TextBox40_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox40.Click
		Call task_slct_color(0)
		Me.cmbTime.Visible = False
	End Sub
	Private Sub TextBox46_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox46.Click
		Call task_slct_color(0)
		Me.cmbTime.Visible = False
	End Sub
	Private Sub TextBox47_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox47.Click
		Call task_slct_color(0)
		Me.cmbTime.Visible = False
	End Sub
	Private Sub TextBox53_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox53.Click
		Call task_slct_color(0)
		Me.cmbTime.Visible = False
	End Sub
	Private Sub TextBox54_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox54.Click
		Call task_slct_color(0)
		Me.cmbTime.Visible = False
	End Sub
	Private Sub TextBox60_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox60.Click
		Call task_slct_color(0)
		Me.cmbTime.Visible = False
	End Sub
	Private Sub TextBox61_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox61.Click
		Call task_slct_color(0)
		Me.cmbTime.Visible = False
	End Sub
	Private Sub TextBox67_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox67.Click
		Call task_slct_color(0)
		Me.cmbTime.Visible = False
	End Sub
	Private Sub TextBox68_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox68.Click
		Call task_slct_color(0)
		Me.cmbTime.Visible = False
	End Sub
	Private Sub TextBox74_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox74.Click
		Call task_slct_color(0)
		Me.cmbTime.Visible = False
	End Sub
	Private Sub TextBox75_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox75.Click
		Call task_slct_color(0)
		Me.cmbTime.Visible = False
	End Sub
	Private Sub TextBox81_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox81.Click
		Call task_slct_color(0)
		Me.cmbTime.Visible = False
	End Sub
	Private Sub TextBox82_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox82.Click
		Call task_slct_color(0)
		Me.cmbTime.Visible = False
	End Sub
	Private Sub TextBox88_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox88.Click
		Call task_slct_color(0)
		Me.cmbTime.Visible = False
	End Sub
	Private Sub TextBox89_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox89.Click
		Call task_slct_color(0)
		Me.cmbTime.Visible = False
	End Sub
	Private Sub TextBox95_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox95.Click
		Call task_slct_color(0)
		Me.cmbTime.Visible = False
	End Sub
	Private Sub TextBox96_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox96.Click
		Call task_slct_color(0)
		Me.cmbTime.Visible = False
	End Sub
	Private Sub TextBox102_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox102.Click
		Call task_slct_color(0)
		Me.cmbTime.Visible = False
	End Sub
	Private Sub TextBox103_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox103.Click
		Call task_slct_color(0)
		Me.cmbTime.Visible = False
	End Sub
	Private Sub TextBox109_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox109.Click
		Call task_slct_color(0)
		Me.cmbTime.Visible = False
	End Sub
	Private Sub TextBox110_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox110.Click
		Call task_slct_color(0)
		Me.cmbTime.Visible = False
	End Sub
	''' <summary>
	''' The fields have fixed widths of 10, 50, 10 and 1 characters for id, name, group id and kind.
	''' </summary>
	Structure fname_save
		<VBFixedString(10)> Dim id As String
		<VBFixedString(50)> Dim name As String
		<VBFixedString(10)> Dim grup_id As String
		<VBFixedString(1)> Dim kind As String
	End Structure
End Class
