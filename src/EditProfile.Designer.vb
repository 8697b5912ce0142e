Partial Class EditProfile
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuSave As System.Windows.Forms.MenuItem
    Friend WithEvents picBackground As System.Windows.Forms.PictureBox
    Friend WithEvents mnuCancel As System.Windows.Forms.MenuItem
    Friend WithEvents txtCostPerPack As System.Windows.Forms.TextBox
    Friend WithEvents txtCigarettesPerDay As System.Windows.Forms.TextBox
    Friend WithEvents pnlQuitDate As System.Windows.Forms.Panel
    Friend WithEvents txtQuitTime As System.Windows.Forms.TextBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(EditProfile))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.mnuSave = New System.Windows.Forms.MenuItem()
        Me.mnuCancel = New System.Windows.Forms.MenuItem()
        Me.txtCostPerPack = New System.Windows.Forms.TextBox()
        Me.txtCigarettesPerDay = New System.Windows.Forms.TextBox()
        Me.picBackground = New System.Windows.Forms.PictureBox()
        Me.pnlQuitDate = New System.Windows.Forms.Panel()
        Me.txtQuitTime = New System.Windows.Forms.TextBox()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.Add(Me.mnuSave)
        Me.MainMenu1.MenuItems.Add(Me.mnuCancel)
        '
        'mnuSave
        '
        Me.mnuSave.Text = "Save"
        '
        'mnuCancel
        '
        Me.mnuCancel.Text = "Cancel"
        '
        'txtCostPerPack
        '
        Me.txtCostPerPack.Location = New System.Drawing.Point(176, 116)
        Me.txtCostPerPack.Multiline = True
        Me.txtCostPerPack.Size = New System.Drawing.Size(56, 20)
        Me.txtCostPerPack.Text = "4.25"
        Me.txtCostPerPack.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCigarettesPerDay
        '
        Me.txtCigarettesPerDay.Location = New System.Drawing.Point(176, 84)
        Me.txtCigarettesPerDay.Multiline = True
        Me.txtCigarettesPerDay.Size = New System.Drawing.Size(56, 20)
        Me.txtCigarettesPerDay.Text = "20"
        Me.txtCigarettesPerDay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'picBackground
        '
        Me.picBackground.Image = CType(resources.GetObject("picBackground.Image"), System.Drawing.Image)
        Me.picBackground.Size = New System.Drawing.Size(240, 260)
        '
        'pnlQuitDate
        '
        Me.pnlQuitDate.Location = New System.Drawing.Point(148, 32)
        Me.pnlQuitDate.Size = New System.Drawing.Size(84, 20)
        '
        'txtQuitTime
        '
        Me.txtQuitTime.Location = New System.Drawing.Point(148, 56)
        Me.txtQuitTime.Multiline = True
        Me.txtQuitTime.Size = New System.Drawing.Size(84, 20)
        Me.txtQuitTime.Text = "11:55 AM"
        Me.txtQuitTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'EditProfile
        '
        Me.ControlBox = False
        Me.Controls.Add(Me.txtQuitTime)
        Me.Controls.Add(Me.pnlQuitDate)
        Me.Controls.Add(Me.txtCigarettesPerDay)
        Me.Controls.Add(Me.txtCostPerPack)
        Me.Controls.Add(Me.picBackground)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Text = "ButtOut!"

    End Sub

End Class
