''' <summary>
''' Starts and pauses frm_Monitor's live scan. With a camera whose left half is near and right half
''' far, the depths appear mirrored once smoothing has settled, and the buttons follow the running
''' state. With no camera, Start answers two OK boxes and nothing runs.
''' </summary>
Public Class LiveScanTests

    <Fact>
    Public Sub Start_ShowsTheCameraFramesMirrored()
        OnUiThread(Sub()
                       Camera(Function(x, y) If(x < 320, 700, 900))
                       Dim m = StartMonitor(NewFolder())
                       StartScan(m)
                       Assert.True(m.isRunning)
                       Assert.False(m.btnStart.Enabled)
                       ' Record is enabled by a running scan and stays disabled in the camera-less
                       ' test.
                       Assert.True(m.btnRecord.Enabled)
                       ' mirrored; smoothing averages the last frames, so wait until they are all this one
                       Assert.True(WaitFor(Function() m.depths(0) = 900 AndAlso m.depths(639 + 479 * 640) = 700), m.depths(0) & " " & m.depths(639 + 479 * 640))
                       Assert.NotNull(m.imgDisplay.Image)

                       m.btnPause.PerformClick()
                       Assert.False(m.isRunning)
                       Assert.True(m.btnStart.Enabled)
                   End Sub)
    End Sub

    <Fact>
    Public Sub Start_WithoutCamera_AsksToConnectItAndDoesNotRun()
        OnUiThread(Sub()
                       Dim m = StartMonitor(NewFolder())
                       Using New Answers(Press("OK"), Press("OK"))
                           m.btnStart.PerformClick()
                       End Using
                       Assert.False(m.isRunning)
                       Assert.False(m.btnRecord.Enabled)
                       ' No sensor object is kept when the camera is missing.
                       Assert.Null(m.nui)
                   End Sub)
    End Sub

End Class
