''' <summary>
''' Each test writes its own device folder, with an owner, a text and a number, for the stand-in
''' for coredll.dll to read.
''' </summary>
Public Class DeviceTests
    Implements IDisposable

    ''' <summary>
    ''' Keeps the variable's value from before the constructor changes it, so that Dispose can put
    ''' it back.
    ''' </summary>
    Private ReadOnly _saved As String = Environment.GetEnvironmentVariable("COREDLL_REGISTRY")
    ''' <summary>
    ''' The random name under the temp folder gives each test instance a folder of its own.
    ''' </summary>
    Private ReadOnly _folder As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())

    Public Sub New()
        ' The owner value is 80 bytes: the name in UTF-16 (20 bytes), then zero bytes to the end,
        ' yet the test expects only the name back.
        Dim owner As Byte() = New Byte(79) {}
        Text.Encoding.Unicode.GetBytes("Test Owner").CopyTo(owner, 0)
        WriteValue("HKEY_CURRENT_USER/ControlPanel/Owner/Owner", owner)
        WriteValue("HKEY_LOCAL_MACHINE/Ident/Name", Text.Encoding.Unicode.GetBytes("Handheld"))
        ' BitConverter writes the 4 bytes of 1234 in the machine's byte order, and GetInt is
        ' expected to read them back as 1234.
        WriteValue("HKEY_LOCAL_MACHINE/Ident/Build", BitConverter.GetBytes(1234))
        Environment.SetEnvironmentVariable("COREDLL_REGISTRY", _folder)
    End Sub

    Private Sub WriteValue(ByVal path As String, ByVal bytes As Byte())
        ' Each slash-separated key part becomes a nested folder, and the value name becomes the
        ' file.
        Dim file As String = IO.Path.Combine(_folder, path)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(file))
        IO.File.WriteAllBytes(file, bytes)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("COREDLL_REGISTRY", _saved)
        ' The recursive delete removes every value the constructor wrote.
        IO.Directory.Delete(_folder, True)
    End Sub

    <Fact>
    Public Sub OwnerNameComesFromTheDevice()
        Assert.Equal("Test Owner", Utility.GetDeviceOwnerName())

        ' Once the owner file is gone, the same call must return an empty string rather than fail.
        IO.File.Delete(IO.Path.Combine(_folder, "HKEY_CURRENT_USER/ControlPanel/Owner/Owner"))
        Assert.Equal(String.Empty, Utility.GetDeviceOwnerName())
    End Sub

    <Fact>
    Public Sub RegistryReadsTextAndNumbers()
        Assert.Equal("Handheld", Registry.GetString(Registry.RootKey.LocalMachine, "Ident", "Name"))
        Assert.Equal(1234, Registry.GetInt(Registry.RootKey.LocalMachine, "Ident", "Build"))
        ' A key with no folder reads as 0.
        Assert.Equal(0, Registry.GetInt(Registry.RootKey.LocalMachine, "Ident\Missing", "Build"))
    End Sub

    <Fact>
    Public Sub RegistrationRejectsEmptyOrWrongInput()
        ' Program.Main runs with every window it opens closed, and the checks below then call
        ' Program.reg.
        RunClosingWindows(Nothing, AddressOf Program.Main)

        Assert.False(Program.reg.IsRegistrationCodeValid(String.Empty, "12345"))
        Assert.False(Program.reg.IsRegistrationCodeValid("Test Owner", " "))
        Assert.False(Program.reg.IsRegistrationCodeValid("Test Owner", "12345"))
    End Sub

    <Fact>
    Public Sub RegistrationWindowRejectsAWrongCode()
        RunClosingWindows(Nothing, AddressOf Program.Main)
        ' Clears the saved code so the window opens in evaluation mode.
        ConfigurationManager.Item("RegistrationCode") = Nothing

        Using window As New RegistrationForm("ButtOut!")
            window.Show()
            Assert.Equal("Test Owner", window.txtUniqueDeviceID.Text)
            Assert.Equal("Evaluation Mode.  Please Register.", window.lblRegistrationState.Text)

            window.txtRegistrationCode.Text = "12345"
            ' Exactly one window other than the registration window is closed during the click,
            ' and the registration window stays shown.
            Assert.Equal(1, RunClosingWindows(window, AddressOf window.btnRegister.PerformClick))
            Assert.True(window.Visible)
        End Using
        Assert.Null(ConfigurationManager.Item("RegistrationCode"))
    End Sub

End Class
