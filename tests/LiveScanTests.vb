Public Class LiveScanTests

    <Fact>
    Public Sub Start_ShowsTheCameraFramesMirrored()
        OnUiThread(Sub()
                       Camera(Function(x, y) If(x < 320, 700, 900))
                       Dim m = StartMonitor(NewFolder())
                       StartScan(m)
                       Assert.True(m.isRunning)
                       Assert.False(m.btnStart.Enabled)
                       Assert.True(m.btnRecord.Enabled)
                       Assert.Equal(900S, m.depths(0))
                       Assert.Equal(700S, m.depths(639 + 479 * 640))
                       Assert.NotNull(m.imgDisplay.Image)

                       m.btnPause.PerformClick()
                       Assert.False(m.isRunning)
                       Assert.True(m.btnStart.Enabled)
                   End Sub)
    End Sub

End Class
