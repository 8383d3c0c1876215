' Decides whether a date is a Japanese public holiday and returns its name through the ByRef
' strHdName. HolidayGet splits the date into year, month, day, weekday and a week-of-month index.
' A Select Case on the month then tests fixed dates, nth-Monday rules, the equinox formulas, and
' the day after a holiday for a substitute. Branches only set strHdName, and the Boolean result is
' derived at the end from whether a name was set. A month with no matching case therefore returns
' False with an empty name.
Option Explicit On 
Option Strict On

Module M_HolidayGet
    Public Function HolidayGet(ByVal datDate As Date, ByRef strHdName As String) As Boolean
        'In :  datDate -> 対象日付
        'Out:  strHdName -> 祝日名称
        'ReturnValue:  True  -> 祝日である
        '              False -> 営業日である

        Dim intYear As Integer = datDate.Year '年
        Dim intMonth As Integer = datDate.Month   '月
        Dim intDay As Integer = datDate.Day   '日
        ' Week of month by day number: days 1–7 give 1, 8–14 give 2, 15–21 give 3 and 22–28 give
        ' 4. Paired with intWeekDay = 1 (Monday, since DayOfWeek counts Sunday as 0), it finds the
        ' nth Monday. For example, 8 January 2024 gives (8 - 1) \ 7 + 1 = 2 on a Monday, so the
        ' second-Monday test below matches.
        Dim intWeek As Integer = (datDate.Day - 1) \ 7 + 1    'Which Week ? (week 3 etc..)
        Dim intWeekDay As Integer = CInt(datDate.DayOfWeek) '曜日
        Dim intEqDay As Integer

        HolidayGet = False  '初期化
        ' Cleared on entry, so the caller's earlier value never survives, and a business day
        ' returns an empty name.
        strHdName = ""

        Select Case intMonth
            '1月
            Case 1
                Select Case intDay
                    Case 1  '元日
                        strHdName = "元日"

                    Case 2  '振替休日(判断)
                        ' The day after a fixed holiday is a substitute only when it is a Monday,
                        ' meaning the holiday fell on a Sunday. Each month below repeats this
                        ' pattern.
                        If intWeekDay = 1 Then strHdName = "振替休日"

                    Case Else
                        ' Case Else covers days 3–31. Before 2000 the holiday is the fixed 15th;
                        ' from 2000 it is the second Monday, which can only fall on days 8–14.
                        If (intYear < 2000) Then
                            Select Case intDay
                                    '2000年より前
                                Case 15 '成人の日
                                    strHdName = "成人の日"

                                Case 16 '振替休日(判断)
                                    If intWeekDay = 1 Then strHdName = "振替休日"

                            End Select
                            '2000年～
                        Else
                            If (intWeek = 2 And intWeekDay = 1) Then
                                '第2月曜日
                                strHdName = "成人の日"
                            End If
                        End If
                End Select

                '2月
            Case 2
                Select Case intDay
                    Case 11 '建国記念の日
                        strHdName = "建国記念の日"

                    Case 12 '振替休日(判断)
                        If intWeekDay = 1 Then strHdName = "振替休日"

                    Case 23 '天皇誕生日(2020年～)
                        ' This pair applies only from 2020, while the December pair stops after
                        ' 2018, so 2019 has neither date as a holiday.
                        If intYear >= 2020 Then strHdName = "天皇誕生日"

                    Case 24 '振替休日(判断)
                        If intYear >= 2020 And intWeekDay = 1 Then strHdName = "振替休日"

                End Select

                '3月
            Case 3
                'Get 春分の日
                intEqDay = CInt(Fix(20.8431 + 0.242194 * (intYear - 1980)) - Int((intYear - 1980) / 4))

                ' For 2024: Fix(20.8431 + 0.242194 × 44) = 31, minus Int(44 / 4) = 11, gives the
                ' 20th. For years before 1980 Int rounds the negative quarter down: 1979 gives 21.
                Select Case datDate.Day
                    Case intEqDay '春分の日(判断)
                        strHdName = "春分の日"

                    ' intEqDay + 1 is a Monday only when the equinox fell on a Sunday.
                    Case (intEqDay + 1)   '振替休日(判断)
                        If intWeekDay = 1 Then strHdName = "振替休日"
                End Select

                '4月
            Case 4
                Select Case intDay
                    Case 29 'みどりの日
                        ' Before 2007 the 29th is みどりの日. From 2007 it is 昭和の日, and みどりの日 moves to
                        ' 4 May below.
                        If intYear >= 2007 Then 'from 2007 yst
                            strHdName = "昭和の日"
                        Else 'to 2006 yst
                            strHdName = "みどりの日"
                        End If

                    Case 30 '振替休日(判断)
                        If intWeekDay = 1 Then strHdName = "振替休日"
                End Select

                '5月
            Case 5
                Select Case datDate.Day
                    Case 3  '憲法記念日
                        strHdName = "憲法記念日"

                    Case 4  '国民の休日(判断)
                        If intYear >= 2007 Then 'from 2007 yst
                            strHdName = "みどりの日"
                        Else 'to 2006 yst
                            strHdName = "国民の休日"
                        End If

                    Case 5
                        strHdName = "こどもの日"    'こどもの日

                    Case 6  '振替休日(判断)
                        If intYear >= 2007 Then 'from 2007 yst
                            ' From 2007 the 6th is a substitute when it is a Wednesday, Tuesday or
                            ' Monday, meaning the 3rd, 4th or 5th fell on a Sunday. For example, 6
                            ' May 2008 is a Tuesday after Sunday 4 May. Before 2007 only a Monday
                            ' qualifies.
                            If intWeekDay = 1 Or intWeekDay = 2 Or intWeekDay = 3 Then strHdName = "振替休日"
                        Else 'to 2006 yst
                            If intWeekDay = 1 Then strHdName = "振替休日"
                        End If
                End Select

                '6月
            Case 6

                '7月
            Case 7
                ' Before 1996 July has no holiday. From 1996 to 2002 the holiday is the fixed
                ' 20th; from 2003 it is the third Monday (days 15–21).
                If intYear >= 2003 Then 'from 2003 yst
                    '第3月曜日
                    If intWeek = 3 And intWeekDay = 1 Then strHdName = "海の日"
                ElseIf intYear >= 1996 Then   'from 1996 to 2002 day
                    Select Case intDay
                        Case 20 '海の日
                            strHdName = "海の日"

                        Case 21 '振替休日(判断)
                            If intWeekDay = 1 Then strHdName = "振替休日"
                    End Select
                End If

                '8月
            Case 8
                Select Case intDay
                    Case 11 '山の日(2016年～)
                        If intYear >= 2016 Then strHdName = "山の日"

                    Case 12 '振替休日(判断)
                        If intYear >= 2016 And intWeekDay = 1 Then strHdName = "振替休日"
                End Select

                '9月
            Case 9
                'Get 秋分の日
                intEqDay = CInt(Fix(23.2488 + 0.242194 * (intYear - 1980)) - Int((intYear - 1980) / 4))

                ' For 2015, Fix(23.2488 + 0.242194 × 35) = 31, minus Int(35 / 4) = 8, gives the
                ' 23rd.
                Select Case intDay
                    Case intEqDay '秋分の日(判断)
                        strHdName = "秋分の日"

                    Case (intEqDay + 1)   '振替休日(判断)
                        If intWeekDay = 1 Then strHdName = "振替休日"

                    Case 22   '国民の休日(判断)
                        ' Day 22 always has intWeek 4, so only the Tuesday test decides. This case
                        ' is reached only when the 22nd is neither the equinox nor the day after
                        ' it. In 2015 the equinox is the 23rd and 22 September is a Tuesday
                        ' between the third Monday and the equinox, so it is named.
                        If intYear >= 2007 And intWeek = 4 And intWeekDay = 2 Then
                            'from 2007 yst
                            strHdName = "国民の休日"
                        End If

                    Case Else
                        ' Reached for days not matched above: before 2003 the fixed 15th with a
                        ' 16th substitute, from 2003 the third Monday.
                        If (intYear < 2003) Then
                            Select Case intDay
                                    '2002年より前
                                Case 15 '敬老の日
                                    strHdName = "敬老の日"

                                Case 16 '振替休日(判断)
                                    If intWeekDay = 1 Then strHdName = "振替休日"
                            End Select
                            '2003年～
                        Else
                            If (intWeek = 3 And intWeekDay = 1) Then
                                '第3月曜日
                                strHdName = "敬老の日"
                            End If
                        End If

                End Select

                '10月
            Case 10
                ' Same split as January: the fixed 10th before 2000, the second Monday from 2000.
                If (intYear < 2000) Then
                    Select Case intDay
                            '2000年より前
                        Case 10
                            strHdName = "体育の日"
                        Case 11
                            If intWeekDay = 1 Then
                                strHdName = "振替休日"
                            End If
                    End Select

                Else
                    If (intWeek = 2 And intWeekDay = 1) Then
                        '第2月曜日
                        strHdName = "体育の日"
                    End If
                End If

                '11月
            Case 11
                Select Case intDay
                    Case 3  '文化の日
                        strHdName = "文化の日"

                    Case 4  '振替休日(判断)
                        If intWeekDay = 1 Then strHdName = "振替休日"

                    Case 23 '勤労感謝の日
                        strHdName = "勤労感謝の日"

                    Case 24 '振替休日(判断)
                        If intWeekDay = 1 Then strHdName = "振替休日"
                End Select

                '12月
            Case 12
                Select Case intDay
                    Case 23 '天皇誕生日(～2018年)
                        If intYear < 2019 Then strHdName = "天皇誕生日"

                    Case 24 '振替休日(判断)
                        If intYear < 2019 And intWeekDay = 1 Then
                            strHdName = "振替休日"
                        End If

                End Select


        End Select


        '営業日/休業日 処理
        If strHdName <> "" Then
            ' The result depends only on whether some branch set a name, so a holiday rule must
            ' set strHdName for the date to count.
            HolidayGet = True   '休業日
        Else
            HolidayGet = False  '営業日
        End If
    End Function
End Module
