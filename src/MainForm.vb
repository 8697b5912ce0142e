''' <summary>
''' Main window. Shows what quitting has saved since the quit date, and opens the profile and
''' registration dialogs.
''' </summary>
Public Class MainForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) _
        Handles MyBase.Load

        ShowFigures()
        System.Windows.Forms.Cursor.Current = Cursors.Default()
    End Sub

    ''' <summary>
    ''' Cigarettes not smoked are the whole cigarettes in the days since the quit date. The money
    ''' saved counts 20 cigarettes to a pack.
    ''' </summary>
    Private Sub ShowFigures()
        Dim smokeFree As TimeSpan = Date.Now.Subtract(Program.user.QuitDate)
        Dim cigarettes As Integer = CInt(Math.Floor(smokeFree.TotalDays * _
                                        Program.user.CigarettesPerDay))

        Me.lblSmokeFree.Text = String.Format("{0} days {1} hours {2} minutes", _
                                             smokeFree.Days, smokeFree.Hours, _
                                             smokeFree.Minutes)
        Me.lblCigarettes.Text = cigarettes.ToString()
        Me.lblMoneySaved.Text = (CDec(cigarettes) / 20 * _
                                 Program.user.CostPerPack).ToString("N2")
    End Sub

    Private Sub mnuProfile_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles mnuProfile.Click

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        If New EditProfile().ShowDialog() = Windows.Forms.DialogResult.OK Then
            ShowFigures()
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default()
    End Sub

    Private Sub mnuRegister_Click(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) Handles mnuRegister.Click

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Call New RegistrationForm(Me.Text).ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default()
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub

End Class
