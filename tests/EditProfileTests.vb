''' <summary>
''' Drives EditProfile under the en-US culture with a new UserProfile for each test. A save with
''' loosely typed input ("705pm", "12 cigs", "$6.50") must close no other window and return OK. The
''' settings must then hold the cleaned values, with the quit time 19:05:00 joined to the profile's
''' quit day. A field that cannot be read closes one window, leaves the dialog open with no result,
''' and keeps the default of 20 cigarettes a day.
''' </summary>
Public Class EditProfileTests

    Public Sub New()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Program.user = New UserProfile()
    End Sub

    <Fact>
    Public Sub SaveStoresTheCleanedFields()
        Dim quitDay As Date = Program.user.QuitDate

        Using dialog As New EditProfile()
            dialog.Show()
            dialog.txtQuitTime.Text = "705pm"
            dialog.txtCigarettesPerDay.Text = "12 cigs"
            dialog.txtCostPerPack.Text = "$6.50"
            Assert.Equal(0, RunClosingWindows(dialog, AddressOf dialog.mnuSave.PerformClick))
            Assert.Equal(DialogResult.OK, dialog.DialogResult)
        End Using

        Assert.Equal(quitDay.ToString("yyyy-MM-dd") & "T19:05:00", ConfigurationManager.Item("QuitDate"))
        Assert.Equal("12", ConfigurationManager.Item("CigarettesPerDay"))
        Assert.Equal("6.50", ConfigurationManager.Item("CostPerPack"))
        Assert.Equal(12, Program.user.CigarettesPerDay)
    End Sub

    <Fact>
    Public Sub RejectedFieldKeepsTheDialogOpen()
        Using dialog As New EditProfile()
            dialog.Show()
            dialog.txtCigarettesPerDay.Text = "none"
            Assert.Equal(1, RunClosingWindows(dialog, AddressOf dialog.mnuSave.PerformClick))
            Assert.True(dialog.Visible)
            Assert.Equal(DialogResult.None, dialog.DialogResult)
        End Using
        Assert.Equal(20, Program.user.CigarettesPerDay)
    End Sub

End Class
