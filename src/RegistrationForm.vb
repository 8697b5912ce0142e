' Shows the device owner name and a registration code box, and reflects whether the saved code is
' already accepted. On submit the code is trimmed, zero-padded, and checked for length and numeric
' form before the shared Program.reg validator sees it. An accepted code is written to
' configuration and saved, and the form closes with DialogResult.OK. It relies on Main having
' created reg before this form is opened.
Imports System
Imports System.Windows.Forms

Partial Public Class RegistrationForm

    Inherits System.Windows.Forms.Form

    Public Sub New(ByVal appName As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Me.lblAppName.Text = appName

    End Sub

    Private Sub frmRegister_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.txtUniqueDeviceID.Text = Utility.GetDeviceOwnerName()

        If ConfigurationManager.Item("RegistrationCode") IsNot Nothing Then
            Me.txtRegistrationCode.Text = ConfigurationManager.Item("RegistrationCode")
        Else
            Me.txtRegistrationCode.Text = String.Empty
        End If

        ' When a saved code passes, the box and the Register button are disabled so the accepted
        ' code cannot be edited or resubmitted.
        If reg.IsRegistrationCodeValid(Utility.GetDeviceOwnerName(), txtRegistrationCode.Text) = True Then

            Me.lblRegistrationState.Text = "Registered.  Thank You!"
            Me.lblRegistrationState.ForeColor = System.Drawing.Color.DarkGreen
            Me.btnRegister.Enabled = False
            Me.txtRegistrationCode.Enabled = False
        Else
            Me.lblRegistrationState.Text = "Evaluation Mode.  Please Register."
            Me.lblRegistrationState.ForeColor = System.Drawing.Color.FireBrick
            Me.btnRegister.Enabled = True
            Me.txtRegistrationCode.Enabled = True
        End If

        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    Private Sub mnuClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClose.Click
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegister.Click

        ' Normalising example: " 42 " trims to "42" and pads to "00042"; a 7-digit entry is not
        ' shortened by PadLeft, so the length check below rejects it.
        txtRegistrationCode.Text = txtRegistrationCode.Text.Trim
        If txtRegistrationCode.Text.Length > 0 Then
            txtRegistrationCode.Text = txtRegistrationCode.Text.Trim.PadLeft(5, "0"c)
        End If

        If (txtRegistrationCode.Text.Length = 0 OrElse txtRegistrationCode.Text.Length > 5) Then
            MsgBox("Invalid Registration Code", MsgBoxStyle.Exclamation, "")
            Me.txtRegistrationCode.SelectAll()
            Me.txtRegistrationCode.Focus()
            Return
        End If

        ' Only text that IsNumeric accepts reaches the validator, so non-digit entries of five or
        ' fewer characters are turned away here.
        If Not IsNumeric(txtRegistrationCode.Text) Then
            MsgBox("Invalid Registration Code", MsgBoxStyle.Exclamation, "")
            Me.txtRegistrationCode.SelectAll()
            Me.txtRegistrationCode.Focus()
            Return

        End If

        If reg.IsRegistrationCodeValid(Utility.GetDeviceOwnerName(), Me.txtRegistrationCode.Text) = True Then
            ' Saved only after validation succeeds, so Main's check at the next start sees the
            ' same code against the same owner-name lookup.
            ConfigurationManager.Item("RegistrationCode") = Me.txtRegistrationCode.Text
            ConfigurationManager.Save()
            MsgBox("Thank You For Registering", MsgBoxStyle.Information, "")
            ' Reuses the close handler, which ignores its arguments, so the form closes with
            ' DialogResult.OK.
            mnuClose_Click(Nothing, Nothing)

        Else
            MsgBox("Invalid Registration Code", MsgBoxStyle.Exclamation, "")
            Me.txtRegistrationCode.SelectAll()
            Me.txtRegistrationCode.Focus()
            Return
        End If
    End Sub

End Class
