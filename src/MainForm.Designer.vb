Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuProfile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRegister As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblSmokeFree As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblCigarettes As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblMoneySaved As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.mnuProfile = New System.Windows.Forms.MenuItem()
        Me.mnuRegister = New System.Windows.Forms.MenuItem()
        Me.mnuExit = New System.Windows.Forms.MenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblSmokeFree = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblCigarettes = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblMoneySaved = New System.Windows.Forms.Label()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.Add(Me.mnuProfile)
        Me.MainMenu1.MenuItems.Add(Me.mnuRegister)
        Me.MainMenu1.MenuItems.Add(Me.mnuExit)
        '
        'mnuProfile
        '
        Me.mnuProfile.Text = "Profile"
        '
        'mnuRegister
        '
        Me.mnuRegister.Text = "Register"
        '
        'mnuExit
        '
        Me.mnuExit.Text = "Exit"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Size = New System.Drawing.Size(224, 16)
        Me.Label1.Text = "Smoke Free For:"
        '
        'lblSmokeFree
        '
        Me.lblSmokeFree.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblSmokeFree.Location = New System.Drawing.Point(8, 32)
        Me.lblSmokeFree.Size = New System.Drawing.Size(224, 20)
        Me.lblSmokeFree.Text = "lblSmokeFree"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 68)
        Me.Label2.Size = New System.Drawing.Size(152, 16)
        Me.Label2.Text = "Cigarettes Not Smoked:"
        '
        'lblCigarettes
        '
        Me.lblCigarettes.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblCigarettes.Location = New System.Drawing.Point(160, 68)
        Me.lblCigarettes.Size = New System.Drawing.Size(72, 20)
        Me.lblCigarettes.Text = "0"
        Me.lblCigarettes.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 92)
        Me.Label3.Size = New System.Drawing.Size(152, 16)
        Me.Label3.Text = "Money Saved:"
        '
        'lblMoneySaved
        '
        Me.lblMoneySaved.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblMoneySaved.Location = New System.Drawing.Point(160, 92)
        Me.lblMoneySaved.Size = New System.Drawing.Size(72, 20)
        Me.lblMoneySaved.Text = "0.00"
        Me.lblMoneySaved.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'MainForm
        '
        Me.Controls.Add(Me.lblMoneySaved)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblCigarettes)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblSmokeFree)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Text = "ButtOut!"

    End Sub

End Class
