' Edits two groups of settings: the capture-engine ("StreamReader") keys in
' mod_DB_INI.IniStreamReader, and one section per player in mod_DB_INI.IniConfig. Each INI key
' maps to a control's SelectedIndex, CheckState or Value. On load the form fills the device panel,
' calls LoadOptions and seeds the USALS coordinates. Selecting a tree node brings one panel to the
' front, chosen by the first three lowercase letters of the node's text. All player nodes share
' one set of controls, so lastPlayerItem must name the player currently shown; it is written back
' before the next one loads. Closing or Escape only hides the form, so the instance and its fields
' live on between openings.
Imports EasyBlindScan.IniFile
Imports TSAnalyzer
Partial Public Class fOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Escape hides the form and returns True to mark the key as handled, so the form gets no
    ''' further processing of it. Every other key is recorded in lastKey before normal handling.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, keyData As System.Windows.Forms.Keys) As Boolean

        If keyData = Keys.Escape Then

            Me.Hide()

            Return True 'Return True !!!

        Else

            lastKey = keyData

            Return MyBase.ProcessCmdKey(msg, keyData)

        End If

    End Function


    Sub OpenDeviceConfig()

        Dim i As Integer

        ' Each key is read with a default for when it is missing. Indexes go straight into
        ' SelectedIndex, so a stored number outside a list's range makes the assignment throw.
        i = mod_DB_INI.IniStreamReader.GetKeyValue("StreamReader", "BDAType", 0)
        cBDAType.SelectedIndex = i

        i = mod_DB_INI.IniStreamReader.GetKeyValue("StreamReader", "Modulation", 0)
        cMod.SelectedIndex = i

        i = mod_DB_INI.IniStreamReader.GetKeyValue("StreamReader", "Inversion", 0)
        cSpectral.SelectedIndex = i

        i = mod_DB_INI.IniStreamReader.GetKeyValue("StreamReader", "Pilot", 0)
        cS2Pilot.SelectedIndex = i

        i = mod_DB_INI.IniStreamReader.GetKeyValue("StreamReader", "RollOff", 0)
        cS2rolloff.SelectedIndex = i

        ' Check states are stored as numbers, with 0 for unchecked and 1 for checked; these two
        ' default to checked.
        chkDirectHW.CheckState = CInt(mod_DB_INI.IniStreamReader.GetKeyValue("StreamReader", "HWControl", 1))

        chkVoltageBoost.CheckState = CInt(mod_DB_INI.IniStreamReader.GetKeyValue("StreamReader", "VoltBoost", 1))

        chkTrickApsk.CheckState = mod_DB_INI.IniStreamReader.GetKeyValue("StreamReader", "TrickAPSK", 0)

        chkLnbPower.CheckState = mod_DB_INI.IniStreamReader.GetKeyValue("StreamReader", "LNBPower", 1)

        chkLNBPoweroff.CheckState = mod_DB_INI.IniStreamReader.GetKeyValue("StreamReader", "LNBPwrOff", 0)

        ' NoPidFilter is stored inverted: 0 means the box is checked, so the default 1 leaves it
        ' unchecked.
        If CInt(mod_DB_INI.IniStreamReader.GetKeyValue("StreamReader", "NoPidFilter", 1)) = 0 Then
            chkNoPidFilter.Checked = True
        Else
            chkNoPidFilter.Checked = False
        End If

        chkFastTune.CheckState = mod_DB_INI.IniStreamReader.GetKeyValue("StreamReader", "FastTune", 0)

        chkInitTune.CheckState = mod_DB_INI.IniStreamReader.GetKeyValue("StreamReader", "InitTune", 0)

        ' Two repeats by default; a stored value outside the control's Minimum..Maximum throws on
        ' assignment.
        nDiseqcRepeats.Value = CDec(mod_DB_INI.IniStreamReader.GetKeyValue("StreamReader", "Repeats", 2))

    End Sub

    ''' <summary>
    ''' Writes back every key under the names OpenDeviceConfig reads, then writes StreamReader.ini
    ''' as ASCII. Only Save's result decides whether the user is warned; SetKeyValue results are
    ''' ignored.
    ''' </summary>
    Private Sub SaveDeviceConfig()

        mod_DB_INI.IniStreamReader.SetKeyValue("StreamReader", "BDAType", CStr(cBDAType.SelectedIndex))

        mod_DB_INI.IniStreamReader.SetKeyValue("StreamReader", "Modulation", CStr(cMod.SelectedIndex))

        mod_DB_INI.IniStreamReader.SetKeyValue("StreamReader", "Inversion", CStr(cSpectral.SelectedIndex))

        mod_DB_INI.IniStreamReader.SetKeyValue("StreamReader", "Pilot", CStr(cS2Pilot.SelectedIndex))

        mod_DB_INI.IniStreamReader.SetKeyValue("StreamReader", "RollOff", CStr(cS2rolloff.SelectedIndex))

        mod_DB_INI.IniStreamReader.SetKeyValue("StreamReader", "HWControl", CStr(chkDirectHW.CheckState))

        mod_DB_INI.IniStreamReader.SetKeyValue("StreamReader", "VoltBoost", CStr(chkVoltageBoost.CheckState))

        mod_DB_INI.IniStreamReader.SetKeyValue("StreamReader", "TrickAPSK", CStr(chkTrickApsk.CheckState))

        mod_DB_INI.IniStreamReader.SetKeyValue("StreamReader", "LNBPower", CStr(chkLnbPower.CheckState))

        mod_DB_INI.IniStreamReader.SetKeyValue("StreamReader", "LNBPwrOff", CStr(chkLNBPoweroff.CheckState))

        ' Same inversion as on load: a checked box stores 0.
        If chkNoPidFilter.Checked Then
            mod_DB_INI.IniStreamReader.SetKeyValue("StreamReader", "NoPidFilter", "0")
        Else
            mod_DB_INI.IniStreamReader.SetKeyValue("StreamReader", "NoPidFilter", "1")
        End If

        mod_DB_INI.IniStreamReader.SetKeyValue("StreamReader", "FastTune", CStr(chkFastTune.CheckState))

        mod_DB_INI.IniStreamReader.SetKeyValue("StreamReader", "Repeats", CStr(nDiseqcRepeats.Value))

        mod_DB_INI.IniStreamReader.SetKeyValue("StreamReader", "InitTune", CStr(chkInitTune.CheckState))

        ' Save returns False when the file cannot be written, and Save_Path names where it tried.
        If Not mod_DB_INI.IniStreamReader.Save("StreamReader.ini", System.Text.Encoding.ASCII) Then
            MessageBox.Show("Can't save data on: " & mod_DB_INI.IniStreamReader.Save_Path & vbNewLine & vbNewLine & "Please, try run application as Admin.", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub

    ''' <summary>
    ''' Cancelling the close and hiding keeps this instance, so Load, and with it OpenDeviceConfig,
    ''' runs only on the first showing. Close calls from btnCancel end up here too.
    ''' </summary>
    Private Sub fOptions_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        e.Cancel = True

        Me.Hide()

    End Sub


    Private Sub fOptions_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Follows the main form's TopMost so this window is not left behind it.
        Me.TopMost = fMain.TopMost

        tree.ExpandAll()

        OpenDeviceConfig()
        LoadOptions()


        lblCopyPatternSample.Text = All_Vars

        ' Cleared so the first player node selected does not save controls that hold no player
        ' yet.
        lastPlayerItem = String.Empty

        ' Assignment throws if the stored coordinate lies outside the control's range.
        nLat.Value = CDec(SD.USALS.Latitude)

        nLong.Value = CDec(SD.USALS.Longitude)

    End Sub


    ''' <summary>
    ''' Reads the section named by PlayerID, which is the node text. The port comes from the shared
    ''' "Player" section, so every player uses one port. Any exception, such as a non-numeric value
    ''' in CInt, is swallowed. The controls not yet reached then keep the previous player's values.
    ''' </summary>
    Public Sub LoadPlayer(ByVal PlayerID As String)

        Try

            txtPlayerPath.Text = mod_DB_INI.IniConfig.GetKeyValue(PlayerID, "Path")
            txtPlayerName.Text = mod_DB_INI.IniConfig.GetKeyValue(PlayerID, "Name")
            txtPlayerArg.Text = mod_DB_INI.IniConfig.GetKeyValue(PlayerID, "Arg")
            chkCloseInstance.CheckState = CInt(mod_DB_INI.IniConfig.GetKeyValue(PlayerID, "CloseApp", 1))
            chkNetworkStream.CheckState = CInt(mod_DB_INI.IniConfig.GetKeyValue(PlayerID, "NetworkStream", 0))
            nNetworkPort.Value = CDec(mod_DB_INI.IniConfig.GetKeyValue("Player", "Port", 7000))
            ' Stored in TS.RecFile rather than a control; the default is the work directory plus
            ' EBSpro.ts.
            TS.RecFile = mod_DB_INI.IniConfig.GetKeyValue(PlayerID, "FilePath", SD.PATH.WorkDir & "EBSpro.ts")
            chkPlayerStreamToFile.CheckState = CInt(mod_DB_INI.IniConfig.GetKeyValue(PlayerID, "FileStream", 0))
            chkStopDevice.CheckState = CInt(mod_DB_INI.IniConfig.GetKeyValue(PlayerID, "StopDevice", 0))
            cNetProtocol.SelectedIndex = CInt(mod_DB_INI.IniConfig.GetKeyValue(PlayerID, "Proto", 1))
            ' Default 188 * 32 = 6016, which is 32 transport-stream packets of 188 bytes.
            nNetBufferSize.Value = CDec(mod_DB_INI.IniConfig.GetKeyValue(PlayerID, "BufferLen", 188 * 32))
            chkAddQuickAccess.CheckState = CInt(mod_DB_INI.IniConfig.GetKeyValue(PlayerID, "QuickAccessMenu", 0))

            D("ID: " & PlayerID & " (" & txtPlayerPath.Text & " | " & txtPlayerArg.Text & ")", DebugType.ShowDate)

        Catch e As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Only the result of the first write (Path) is kept in r and decides the warning.
    ''' </summary>
    Private Sub SavePlayer(ByVal PlayerID As String)

        Dim r As Boolean

        r = mod_DB_INI.IniConfig.SetKeyValue(PlayerID, "Path", txtPlayerPath.Text)
        mod_DB_INI.IniConfig.SetKeyValue(PlayerID, "Name", txtPlayerName.Text)
        mod_DB_INI.IniConfig.SetKeyValue(PlayerID, "Arg", txtPlayerArg.Text)
        mod_DB_INI.IniConfig.SetKeyValue(PlayerID, "CloseAPP", CStr(chkCloseInstance.CheckState))
        mod_DB_INI.IniConfig.SetKeyValue(PlayerID, "NetworkStream", CStr(chkNetworkStream.CheckState))
        mod_DB_INI.IniConfig.SetKeyValue(PlayerID, "FileStream", CStr(chkPlayerStreamToFile.CheckState))
        mod_DB_INI.IniConfig.SetKeyValue(PlayerID, "FilePath", TS.RecFile)
        mod_DB_INI.IniConfig.SetKeyValue(PlayerID, "StopDevice", CStr(chkStopDevice.CheckState))
        mod_DB_INI.IniConfig.SetKeyValue("Player", "Port", CStr(nNetworkPort.Value))
        mod_DB_INI.IniConfig.SetKeyValue(PlayerID, "Proto", CStr(cNetProtocol.SelectedIndex))
        mod_DB_INI.IniConfig.SetKeyValue(PlayerID, "BufferLen", CStr(nNetBufferSize.Value))
        mod_DB_INI.IniConfig.SetKeyValue(PlayerID, "QuickAccessMenu", CStr(chkAddQuickAccess.CheckState))

        If r = False Then

            MessageBox.Show("Can't save data on: " & SD.PATH.ConfigFile & vbNewLine & vbNewLine & "Please, try run application as Admin.", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            D("SavePlayer: Can't save data on " & SD.PATH.ConfigFile, DebugType.ShowDate)

        Else
            ' Cleared on success; tree_AfterSelect sets it again right after loading the next
            ' player.
            lastPlayerItem = String.Empty
        End If

        D("ID: " & PlayerID & " (" & txtPlayerPath.Text & " | " & txtPlayerArg.Text & ")", DebugType.ShowDate)

    End Sub


    Private Sub tree_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles tree.AfterSelect

        ' The panel is chosen by prefix, e.g. "Player 2" gives "pla" and "RF Scan" gives "rf "
        ' with its space. Node text shorter than three characters throws here.
        LastItem = e.Node.Text.Substring(0, 3).ToLower

        lbl_title.Text = e.Node.Text

        Select Case lastItem

            Case "pla"

                If Not IsPro Then

                    ' The last character is parsed as a number: "Player 2" gives 2, so without
                    ' IsPro the message is shown and the selection jumps to the fifth root node. A
                    ' non-digit last character makes CDbl throw.
                    If CDbl(e.Node.Text.Substring(e.Node.Text.Length - 1, 1)) >= 2 Then

                        ShowMSG()

                        tree.SelectedNode = tree.Nodes(4)

                        Exit Sub

                    End If

                End If

                pSatelliteReports.BringToFront()

                ' The controls are shared, so the player shown until now is saved before being
                ' overwritten.
                If Not lastPlayerItem = String.Empty Then

                    SavePlayer(lastPlayerItem)

                End If

                LoadPlayer(e.Node.Text)

                lastPlayerItem = e.Node.Text

                lblsecInfo.Text = "Here you can set-up a player to watch and analyze the signals you find."

            Case "int"

                ' "int" nodes are skipped by selecting the next visible node, which raises
                ' AfterSelect again for that node.
                tree.SelectedNode = tree.SelectedNode.NextVisibleNode

            Case "dev"

                pDevConfig.BringToFront()

                lblsecInfo.Text = "Specific engine (streamreader.dll) settings and jdoe's workarounds :-)"

            Case "cop"

                pCopyPattern.BringToFront()

                lblsecInfo.Text = "Copy to clipboard settings."

                ' Calls the text-changed handler directly to refresh the pattern preview when the
                ' panel appears.
                txtCopyPattern_TextChanged(sender, e)

            Case "bli"

                pSatRep.BringToFront()

                lblsecInfo.Text = "Advanced settings for blindscan."

            Case "dis"

                pDiseqc.BringToFront()
                lblsecInfo.Text = "DiSEqC and USALS settings."

            Case "rf "

                pRFScan.BringToFront()

                lblsecInfo.Text = "RFScan settings."

            Case "ebs"

                pMobile.BringToFront()

                lblsecInfo.Text = "EBSpro Mobile settings (remote control)."

            Case "mis"

                pMisc.BringToFront()

                lblsecInfo.Text = "Miscellaneous."

            Case "tsa"

                pTSA.BringToFront()

                lblsecInfo.Text = "Transport Stream Analyzer (TSA) settings."

            Case Else

                MessageBox.Show("Select one node")

        End Select

    End Sub


    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click

        ' Goes through fOptions_FormClosing, which cancels and hides instead of disposing.
        Me.Close()

    End Sub

End Class
