' When the form shuts down, it stops nui and its audio source, turns off the LED and disconnects
' wm through WII_JR_bas when BBConnected is set, and saves the highlight slider and window
' placement to the INI file. FormClosing runs before FormClosed, so device shutdown and the slider
' value are handled before the window geometry is written. Key presses map PageDown, PageUp and
' period onto the video buttons while grpVideo is visible, and onto the capture buttons otherwise.
Imports System.Drawing.Imaging
Imports System.Windows.Forms
Imports Microsoft.Kinect
Imports Microsoft

Partial Public Class frm_Monitor
    Inherits System.Windows.Forms.Form

    Private WithEvents groupBox9 As System.Windows.Forms.GroupBox
    Private WithEvents trkHighLight As System.Windows.Forms.TrackBar
    Private WithEvents txtHighLight As System.Windows.Forms.Label
    Private WithEvents lblFrame As System.Windows.Forms.Label

    Private Sub frm_Monitor_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' A maximized or minimized window writes only its state, so the stored Left, Top, Width
        ' and Height stay those of the last close in the normal state.
        If Me.WindowState = FormWindowState.Maximized Or Me.WindowState = FormWindowState.Minimized Then
            INI.INI_Write_String("DisplayMonitor", "WindowState", Me.WindowState)
            Exit Sub
        Else
            INI.INI_Write_String("DisplayMonitor", "WindowState", Me.WindowState)
            INI.INI_Write_String("DisplayMonitor", "Left", Me.Left)
            INI.INI_Write_String("DisplayMonitor", "Top", Me.Top)
            INI.INI_Write_String("DisplayMonitor", "Width", Me.Width)
            INI.INI_Write_String("DisplayMonitor", "Height", Me.Height)

        End If

    End Sub
    Private Sub frm_Monitor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If IsNothing(nui) = False Then
            nui.Stop()
            ' Any exception from stopping the audio source is swallowed, so closing still goes on
            ' to the disconnect and the INI save.
            Try
                nui.AudioSource.Stop()
            Catch ex As Exception
            End Try
        End If

        If BBConnected = True Then
            WII_JR_bas.SetLED(False)
            WII_JR_bas.wm.Disconnect()
        End If
        INI.INI_Write_String("Display", "HighLightValue", trkHighLight.Value.ToString)
    End Sub
    Private Sub frm_Monitor_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Each key runs its button's handler only when that button is enabled, except period in
        ' the non-video branch, which calls btnRecord_Click directly.
        If Me.grpVideo.Visible = True Then
            If e.KeyCode = Keys.PageDown Then
                If Me.btnVideoStart.Enabled Then btnVideoStart_Click(sender, e)
            ElseIf e.KeyCode = Keys.PageUp Then
                If Me.btnVideoStop.Enabled Then btnVideoStop_Click(sender, e)
            ElseIf e.KeyCode = Keys.OemPeriod Then
                If Me.btnAverage.Enabled Then btnAverage_Click(sender, e)
            End If
        Else
            If e.KeyCode = Keys.PageDown Then
                If Me.btnStart.Enabled Then btnStart_Click(sender, e)
            ElseIf e.KeyCode = Keys.PageUp Then
                If Me.btnPause.Enabled Then btnPause_Click(sender, e)
            ElseIf e.KeyCode = Keys.OemPeriod Then
                btnRecord_Click(sender, e)

            End If

        End If

    End Sub

End Class
