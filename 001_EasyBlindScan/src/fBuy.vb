Imports EasyBlindScan.mod_Proctec
Imports EasyBlindScan.mod_VARS

Public Class fBuy

    ''' <summary>
    ''' Counts OK clicks for this form instance. fBuy_Load resets it to zero, and the fourth click
    ''' closes the form.
    ''' </summary>
    Dim Reintentos As Short = 0

    Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub


    ''' <summary>
    ''' Checks the entered mail and password and reports the result. OK_Button_Click calls it after
    ''' its own password filter and after raising the retry counter.
    ''' </summary>
    Public Sub CheckLicense()

        Try

            ' Clears any red highlight left by a previous failed attempt before the new check
            ' runs.
            txtMail.BackColor = Color.White
            txtPass.BackColor = Color.White

            'Configuracíón LICENCIA ONLINE ######################################

            If Offline_Reg = True Then
                ' When Offline_Reg is set, the credentials are copied into SD.SECURITY and saved
                ' through regedit, skipping the CUL check. If both saves succeed, the form closes
                ' and the method ends.
                SD.SECURITY.ID = txtMail.Text
                SD.SECURITY.Password = txtPass.Text

                ' And does not short-circuit, so both values are written even if the first save
                ' fails. Any failure shows a warning and then falls through to the CUL check
                ' below.
                If regedit.save_reg("Mail", SD.SECURITY.ID) And regedit.save_reg("Pass", SD.SECURITY.Password) Then
                    Me.Close()
                    Exit Sub
                Else
                    MessageBox.Show("Error saving mail and password!", "error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If

            ' The result is matched against Cul_Errors. A value with no Case below shows nothing
            ' and leaves the form open. Each caption "Code: " & r shows the numeric value of r.
            Dim r = mod_Proctec.CUL(txtMail.Text, txtPass.Text, True)

            Select Case r
                Case mod_Proctec.Cul_Errors.OK
                    ' On success the entry box is locked and the application restarts, so the new
                    ' license state is read at startup. Exit Sub keeps anything after it from
                    ' running.
                    BoxReg.Enabled = False
                    MessageBox.Show("Thank you for registering Easy BlindScan Pro" + Environment.NewLine + Environment.NewLine + "** Must restart application to changes take effect. **", "EBSpro", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Application.Restart()
                    Exit Sub

                Case mod_Proctec.Cul_Errors.Cant_save
                    MessageBox.Show("We can't store your license in your computer. Please contact us.", "Code: " & r, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                Case mod_Proctec.Cul_Errors.Invalid_data_input 'data input seems invalid. Check that you put a valid email address and the right password.
                    ' Both fields turn LightCoral. The TextChanged handlers turn each one white
                    ' again as soon as the user edits it.
                    txtMail.BackColor = Color.LightCoral
                    txtPass.BackColor = Color.LightCoral
                    MessageBox.Show("Data input seems invalid. Check that you put a valid email address and the right password.", "Code: " & r, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                Case mod_Proctec.Cul_Errors.No_Network_Adapter
                    MessageBox.Show("No network adapters found. " & vbCrLf & "You need a network connection for first registration on your system!", "Code: " & r, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                Case mod_Proctec.Cul_Errors.Malformed_data
                    MessageBox.Show("Malformed data", "Code: " & r, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                Case mod_Proctec.Cul_Errors.Invalid_user_or_password
                    txtMail.BackColor = Color.LightCoral
                    txtPass.BackColor = Color.LightCoral
                    MessageBox.Show("Your license ID/Key doesn't seems valid :(", "Code: " & r, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                Case mod_Proctec.Cul_Errors.Not_found
                    MessageBox.Show("Not_Found", "Code: " & r, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                Case mod_Proctec.Cul_Errors.Unknown
                    MessageBox.Show("Unknown internal error.", "Code: " & r, MessageBoxButtons.OK, MessageBoxIcon.Error)

                Case mod_Proctec.Cul_Errors.Crash
                    MessageBox.Show("Crash!", "Code: " & r, MessageBoxButtons.OK, MessageBoxIcon.Error)

            End Select
            'Configuracíón LICENCIA ONLINE ######################################




        Catch ex As Exception
            ' Err.Description holds the message of the exception just caught.
            MessageBox.Show(Err.Description, "CheckLicense", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Two specific password strings are refused outright. They don't count as an attempt and don't
    ''' reach CheckLicense, and the field is overwritten with a placeholder.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        If txtPass.Text = "4815162342" Or txtPass.Text = "4 8 15 16 23 42" Then
            MessageBox.Show("Unlucky number set as password. We can't allow it.", "3B5pr0", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPass.Text = "######"
            Exit Sub
        Else
            Reintentos += 1
            ' Close does not end this handler, so CheckLicense is still called for that click.
            If Reintentos = 4 Then Me.Close()

            CheckLicense()

        End If

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Hide keeps the instance alive, so Reintentos and the field contents persist if the form
        ' is shown again. Load does not run a second time for the same instance.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Hide()
    End Sub

    Private Sub fBuy_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        txtMail.Focus()
    End Sub

    Private Sub fBuy_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Prefills the fields from the values saved by the offline path in CheckLicense. An empty
        ' string is used when nothing is stored.
        txtMail.Text = regedit.read_reg("Mail", "")
        txtPass.Text = regedit.read_reg("Pass", "")

        ' A Pro install masks the stored password and locks the entry controls so the license
        ' can't be resubmitted. Label3_DoubleClick unlocks them.
        If mod_Proctec.IsPro = True Then
            txtPass.UseSystemPasswordChar = True
            OK_Button.Enabled = False
            BoxReg.Enabled = False
        End If

        Reintentos = 0

    End Sub


    Private Sub LinkComprar_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

        Try
            ' If the browser cannot be launched, the same address is shown in a message box
            ' instead.
            Call Process.Start("http://donations.example/donate/")
        Catch ex As Exception
            MessageBox.Show("Go to http://donations.example/donate/", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Try
            Call Process.Start("http://donations.example/donate/")
        Catch ex As Exception
            MessageBox.Show("Go to http://donations.example/donate/", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Despite its name, this handles txtMail, clearing the red mark set by a failed check.
    ''' </summary>
    Private Sub HWID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMail.TextChanged
        txtMail.BackColor = Color.White
    End Sub

    Private Sub txtPass_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPass.TextChanged
        txtPass.BackColor = Color.White
    End Sub

    Private Sub Label3_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.DoubleClick
        ' Re-enables the controls that fBuy_Load disables for Pro installs.
        BoxReg.Enabled = True
        OK_Button.Enabled = True
    End Sub

    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click

    End Sub
End Class
