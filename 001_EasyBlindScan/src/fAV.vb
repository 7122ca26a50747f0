''' <summary>
''' Shows the vlc_mp player's output in this form while it is open, hands it back to fAnalyzer's
''' video panels on close, and closes on double-click.
''' </summary>
Public Class fAV
    Private Sub fAV_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        vlc_mp.Hwnd = Me.Handle
        If Environment.OSVersion.Platform = PlatformID.Unix Then vlc_mp.XWindow = CUInt(Me.Handle.ToInt64)
        ' Stop then Play of vlc_media restarts playback on the newly set window handle.
        vlc_mp.Stop()
        vlc_mp.Play(vlc_media)
    End Sub

    Private Sub fAV_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        vlc_mp.Hwnd = fAnalyzer.pnlVideo.Handle
        ' On Unix, XWindow goes to pnlOverVideo while Hwnd goes to pnlVideo.
        If Environment.OSVersion.Platform = PlatformID.Unix Then vlc_mp.XWindow = CUInt(fAnalyzer.pnlOverVideo.Handle.ToInt64)
        vlc_mp.Stop()
        vlc_mp.Play(vlc_media)
    End Sub

    Private Sub fAV_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles Me.MouseDoubleClick
        Me.Close()
    End Sub
End Class
