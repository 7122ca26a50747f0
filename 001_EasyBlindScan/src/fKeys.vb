''' <summary>
''' The CW/BISS key of one transponder, kept under its ID ("SatID|Freq|P") in SD.MISC.Keys and in
''' the configuration's [Keys] section. Closes with Yes while keys are enabled.
''' </summary>
Public Class fKeys

    ''' <summary>
    ''' The ID the caller opened the dialog for; its stored key is shown.
    ''' </summary>
    Public id_cache As String = ""

    Private Sub fKeys_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Not Visible Or txtKey.Text <> "" Then Exit Sub
        txtKey.Text = StoredKey(id_cache)
    End Sub

    ''' <summary>
    ''' The key stored for id, from SD.MISC.Keys or else the configuration's [Keys]; "" when none.
    ''' </summary>
    Public Shared Function StoredKey(id As String) As String
        Dim key As String = ""
        If SD.MISC.Keys Is Nothing OrElse Not SD.MISC.Keys.TryGetValue(id, key) Then key = IniConfig.GetKeyValue("Keys", id, "")
        Return key
    End Function

    Private Sub chkEnableKeys_CheckedChanged(sender As Object, e As EventArgs) Handles chkEnableKeys.CheckedChanged
        pAddKeys.Enabled = chkEnableKeys.Checked
    End Sub

    ''' <summary>
    ''' A key has 12 (BISS-1), 16 (BISS-E) or 32 (CW pair) hex digits, as GetVars hands them to VLC.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim key As String = txtKey.Text.Replace(" ", "").Replace("-", "").ToUpper
        If chkEnableKeys.Checked And key <> "" Then
            If Not {12, 16, 32}.Contains(key.Length) OrElse Not key.All(AddressOf Uri.IsHexDigit) Then
                MessageBox.Show(Me, "A CW/BISS key has 12, 16 or 32 hex digits.", "CW/BISS Key", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If SD.MISC.Keys Is Nothing Then SD.MISC.Keys = New Dictionary(Of String, String)
            SD.MISC.Keys(txtIDKey.Text) = key
            IniConfig.SetKeyValue("Keys", txtIDKey.Text, key)
            IniConfig.Save()
        End If
        DialogResult = If(chkEnableKeys.Checked, Windows.Forms.DialogResult.Yes, Windows.Forms.DialogResult.No)
    End Sub

End Class
