' Startup entry point that creates the shared user profile and registration object, then fills the
' profile from saved settings. Settings are loaded only when the stored registration code
' validates against the device owner name; otherwise the profile keeps its defaults. A parse or
' read failure is reported in a message box, and the main form still opens afterward.
Imports System
Imports System.Linq
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports System.Globalization

Module Program

    Public user As UserProfile
    Public reg As HandangoRegistration

    Sub Main()

        user = New UserProfile()
        reg = New HandangoRegistration()
        ' Set before the first validation call below, and before RegistrationForm reuses this same
        ' shared object.
        reg.Expression = "i 0 == 68 * key + c 3 * +"

        Try

            If (reg.IsRegistrationCodeValid(Utility.GetDeviceOwnerName(), ConfigurationManager.Item("RegistrationCode")) = True) Then
                If Not ConfigurationManager.Item("QuitDate") Is Nothing Then
                    ' The stored text must match SORTABLE_DATETIME_FORMAT exactly, e.g. shaped
                    ' yyyy-MM-ddTHH:mm:ss; anything else makes ParseExact throw into the Catch.
                    Program.user.QuitDate = Date.ParseExact(ConfigurationManager.Item("QuitDate"), Utility.SORTABLE_DATETIME_FORMAT, Globalization.CultureInfo.CurrentCulture)
                End If

                If (Not ConfigurationManager.Item("CigarettesPerDay") Is Nothing) Then
                    Program.user.CigarettesPerDay = CInt(ConfigurationManager.Item("CigarettesPerDay"))
                End If

                If (Not ConfigurationManager.Item("CostPerPack") Is Nothing) Then
                    Program.user.CostPerPack = CDec(ConfigurationManager.Item("CostPerPack"))
                End If
            End If

        Catch ex As System.Exception
            MsgBox(String.Concat("Error Loading Configuration", ControlChars.NewLine, ControlChars.NewLine, ex.Message), MsgBoxStyle.Critical, String.Empty)
        End Try

        System.Windows.Forms.Application.Run(New MainForm())
    End Sub

End Module
