''' <summary>HolidayGet: holidays with year cut-offs and the equinox days.</summary>
Public Class HolidayTests

    <Fact>
    Public Sub Holidays_follow_their_years_and_the_equinox_before_1980()
        Dim name As String = Nothing
        Dim days = {#2018-12-23#, #2018-12-24#, #2019-12-23#, #2020-02-23#, #2020-02-24#, #2019-02-23#, #2016-08-11#, #2019-08-12#, #2015-08-11#, #1979-03-21#, #1979-03-20#, #1979-09-24#}
        ' Each date pairs by position with the name HolidayGet writes into name when it returns
        ' True, or with an empty string when it returns False.
        Assert.Equal({"天皇誕生日", "振替休日", "", "天皇誕生日", "振替休日", "", "山の日", "振替休日", "", "春分の日", "", "秋分の日"},
                     days.Select(Function(d) If(HolidayGet(d, name), name, "")).ToArray())
    End Sub
End Class
