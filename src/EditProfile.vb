''' <summary>
''' Lets the user edit their profile (quit date and time, cigarettes per day, cost per pack),
''' starting from the values in Program.user. The constructor swaps a designer panel for a custom
''' date picker placed in the same spot, and the Load handler fills every field. Save cleans and
''' checks each text box in turn, stopping at the first bad one. It then merges the picker's date
''' with the typed time, writes the values to Program.user and ConfigurationManager, saves, and
''' closes with OK. Cancel closes with Cancel and changes nothing.
''' </summary>
Public Class EditProfile

    Private WithEvents dtpQuitDate As DateTimePickerControl.DateTimePicker

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        ' Add our special datetimepicker control to the form
        Me.dtpQuitDate = New ButtOut.DateTimePickerControl.DateTimePicker()
        ' The panel only marks where the picker goes, so copying its location and size keeps the
        ' designer layout.
        Me.dtpQuitDate.Location = Me.pnlQuitDate.Location
        Me.dtpQuitDate.Size = Me.pnlQuitDate.Size
        Me.dtpQuitDate.Format = _
            DateTimePickerControl.DateTimePickerFormat.[Short]
        ' The picker is added to the panel's parent before the panel is removed, so the panel's
        ' Parent is still reachable for both calls.
        Me.pnlQuitDate.Parent.Controls.Add(Me.dtpQuitDate)
        Me.pnlQuitDate.Parent.Controls.Remove(Me.pnlQuitDate)
        Me.dtpQuitDate.BringToFront()
    End Sub

    Private Sub EditProfile_Load(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) _
        Handles MyBase.Load

        ' The picker takes the whole QuitDate, but only its date part is read back on save; the
        ' time lives in txtQuitTime.
        dtpQuitDate.Value = Program.user.QuitDate
        Me.txtQuitTime.Text = Program.user.QuitDate.ToShortTimeString()
        Me.txtCigarettesPerDay.Text = Program.user.CigarettesPerDay.ToString()
        ' "N2" gives two decimals with a group separator, e.g. 1234.5 becomes "1,234.50"; on save
        ' the regex keeps only digits and dots, so the comma is dropped before conversion.
        Me.txtCostPerPack.Text = Program.user.CostPerPack.ToString("N2")
        System.Windows.Forms.Cursor.Current = Cursors.Default()
    End Sub

    Private Sub mnuSave_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles mnuSave.Click

        Try
            ' Normalizes the typed time first so that validation sees the same text that is later
            ' parsed.
            Me.txtQuitTime.Text = Utility.ParseTimeString( _
                                 Me.txtQuitTime.Text)

            If Not Utility.ValidateTimeString(Me.txtQuitTime.Text) Then
                MsgBox("Please Enter The Time You Quit " + _
                       "Smoking." + Chr(13) + Chr(13) + _
                       "i.e. '8:00 AM' or '17:45'", _
                       MsgBoxStyle.Exclamation, _
                       String.Empty)
                Me.txtQuitTime.SelectAll()
                Me.txtQuitTime.Focus()
                Return
            End If

            ' Removes every non-digit, so "20 a day" becomes "20"; a minus sign is removed too.
            ' Text with no digits becomes empty and fails IsNumeric.
            Me.txtCigarettesPerDay.Text = New System.Text.RegularExpressions. _
                          Regex("[^0-9]").Replace(Me.txtCigarettesPerDay.Text, _
                                         String.Empty)
            If Not IsNumeric(Me.txtCigarettesPerDay.Text) Then
                MsgBox("Please Enter Numeric Number Of " + _
                       "Cigarettes Per Day", _
                       MsgBoxStyle.Exclamation, _
                       String.Empty)
                Me.txtCigarettesPerDay.SelectAll()
                Me.txtCigarettesPerDay.Focus()
                Return
            End If

            ' Keeps only digits and dots, so "$5.50" becomes "5.50". Text such as "1.2.3" survives
            ' the strip but fails IsNumeric.
            Me.txtCostPerPack.Text = New System.Text.RegularExpressions. _
                          Regex("[^0-9.]").Replace(Me.txtCostPerPack.Text, _
                                         String.Empty)
            If Not IsNumeric(Me.txtCostPerPack.Text) Then
                MsgBox("Please Enter Numeric Cost Of " + _
                       "Cigarettes Per Pack", _
                       MsgBoxStyle.Exclamation, _
                       String.Empty)
                Me.txtCostPerPack.SelectAll()
                Me.txtCostPerPack.Focus()
                Return
            End If

            ' The wait cursor stays on until the form closes, or until the Catch block resets it.
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Dim timeOnly As DateTime = DateTime.Parse( _
                                              Me.txtQuitTime.Text)

            ' CInt and CDec overflow on very long digit strings. Both are converted before the
            ' profile changes, so the Catch below reports it, the form stays open and nothing is
            ' changed.
            Dim cigarettesPerDay As Integer = CInt(Me.txtCigarettesPerDay.Text)
            Dim costPerPack As Decimal = CDec(Me.txtCostPerPack.Text)

            ' Builds "year-month-day hour:minute" from the picker's date and the typed time, so
            ' seconds are dropped. For example, a picked day with 17:45 becomes that day at
            ' 17:45:00.
            Program.user.QuitDate = DateTime.Parse( _
                                      Me.dtpQuitDate.Value.Year & "-" & _
                                      Me.dtpQuitDate.Value.Month & "-" & _
                                      Me.dtpQuitDate.Value.Day & " " & _
                                      timeOnly.Hour & ":" & _
                                      timeOnly.Minute)
            ' Stored in the sortable format so the saved text can be read back the same way.
            ConfigurationManager. _
                    Item("QuitDate") = Program.user.QuitDate. _
                                 ToString(Utility.SORTABLE_DATETIME_FORMAT)

            Program.user.CigarettesPerDay = cigarettesPerDay
            ConfigurationManager.Item("CigarettesPerDay") = _
                                   CStr(Program.user.CigarettesPerDay)

            Program.user.CostPerPack = costPerPack
            ConfigurationManager.Item("CostPerPack") = _
                                   CStr(Program.user.CostPerPack)

            ConfigurationManager.Save()
        Catch ex As Exception
            MessageBox.Show("Error Saving User Profile" + Chr(13) + _
                               Chr(13) + "Details: " + _
                               ex.ToString())
            System.Windows.Forms.Cursor.Current = Cursors.Default()
            Return
        End Try

        ' Only reached when every step in the Try succeeded.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub mnuCancel_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) _
                                Handles mnuCancel.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtQuitTime_LostFocus(ByVal sender As Object, _
                                      ByVal e As System.EventArgs) _
                Handles txtQuitTime.LostFocus

        Try
            Me.txtQuitTime.Text = Utility.ParseTimeString( _
                                 Me.txtQuitTime.Text)

            If Utility.ValidateTimeString(Me.txtQuitTime.Text) Then
                ' Rewrites a valid time in the culture's short format, so "17:45" may show as
                ' "5:45 PM". Invalid text is left as typed so the user can correct it.
                Me.txtQuitTime.Text = DateTime.Parse(Me.txtQuitTime.Text) _
                                        .ToShortTimeString()
            End If
        Catch ex As Exception
            MessageBox.Show("Error parsing the quit time" & _
                            vbCrLf & vbCrLf & "Details: " & ex.ToString())
        End Try
    End Sub

    Private Sub txtQuitTime_GotFocus(ByVal sender As Object, _
                                     ByVal e As System.EventArgs) _
                Handles txtQuitTime.GotFocus

        ' Selecting all on focus makes typing replace the old time instead of appending to it.
        Me.txtQuitTime.SelectAll()
    End Sub

End Class
