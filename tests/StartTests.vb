<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class StartTests

    Public Sub New()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
    End Sub

    <Fact>
    Public Sub UnregisteredStartKeepsTheProfileDefaults()
        ' These settings are written before the start, and the unregistered start must not load
        ' them into the profile.
        ConfigurationManager.Item("CigarettesPerDay") = "3"
        ConfigurationManager.Item("CostPerPack") = "9"
        ConfigurationManager.Item("RegistrationCode") = "00000"

        Dim closed As Integer = RunClosingWindows(Nothing, AddressOf Program.Main)

        Assert.Equal(1, closed)

        Assert.Equal(20, Program.user.CigarettesPerDay)
        Assert.Equal(5D, Program.user.CostPerPack)
        ' The default quit date lies between 150 and 151 hours before now.
        Assert.InRange(Date.Now.Subtract(Program.user.QuitDate).TotalHours, 150, 151)
    End Sub

    <Fact>
    Public Sub MainWindowShowsWhatTheProfileHasSaved()
        Program.user = New UserProfile()
        ' 36 h 30 min is 1.52 days, and 1.52 × 15 = 22.8, which floors to 22 cigarettes; 22 / 20 ×
        ' 8.40 = 9.24.
        Program.user.QuitDate = Date.Now.AddMinutes(-(36 * 60 + 30))
        Program.user.CigarettesPerDay = 15
        Program.user.CostPerPack = 8.4D

        Using window As New MainForm()
            window.Show()
            Assert.Equal("1 days 12 hours 30 minutes", window.lblSmokeFree.Text)
            Assert.Equal("22", window.lblCigarettes.Text)
            Assert.Equal("9.24", window.lblMoneySaved.Text)
        End Using
    End Sub

End Class
