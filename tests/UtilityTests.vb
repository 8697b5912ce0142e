''' <summary>
''' Checks time strings under en-US. ValidateTimeString accepts 12-hour times and 24-hour times
''' written with a colon or a dot, but rejects 13 PM and minute 60, and ParseTimeString adds the
''' colon and an upper-case AM/PM.
''' </summary>
Public Class UtilityTests

    Public Sub New()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
    End Sub

    <Fact>
    Public Sub ValidateTimeStringTakes12And24HourTimes()
        Assert.True(Utility.ValidateTimeString("08:00 AM"))
        Assert.True(Utility.ValidateTimeString("17.45"))
        Assert.False(Utility.ValidateTimeString("13:00 PM"))
        Assert.False(Utility.ValidateTimeString("9:60"))
    End Sub

    <Fact>
    Public Sub ParseTimeStringAddsTheSeparator()
        Assert.Equal("9:30 AM", Utility.ParseTimeString("930am"))
        Assert.Equal("17:45", Utility.ParseTimeString("1745"))
        Assert.Equal("8:00 PM", Utility.ParseTimeString("8:00 pm"))
    End Sub

End Class
