Public Class VideoTests

    ''' <summary>Pixel (10, 10), where the stand-in's frames hold 700, 750 and 900 once mirrored.</summary>
    Private Const P As Integer = 10 + 10 * 640

    <Fact>
    Public Sub Video_RecordsBrowsesCutsAndAverages()
        OnUiThread(Sub()
                       ThreeFrames()
                       WriteIni("[Video]", "RecordTime=1", "FPS=1")
                       Dim m = StartMonitor(NewFolder())
                       Dim frame = Find(Of Label)(m, "lblFrame")
                       m.btnVideo.PerformClick()
                       Assert.True(m.grpVideo.Visible)

                       Key(m, Keys.PageDown)
                       Assert.True(m.lbl_Recording.Visible)
                       Assert.True(WaitFor(Function() m.btnVideoStart.Enabled), "the recording did not stop when full")
                       Assert.Equal("1 / 30", frame.Text)
                       Assert.Equal({700S, 750S, 900S, 700S, 900S}, {1, 2, 3, 4, 30}.Select(Function(i) m.VideoDepths(i)(P)))
                       Assert.Equal(700S, m.depths(P))

                       Key(m, Keys.OemPeriod)
                       Assert.Equal(783S, m.depths(P))
                       m.btnMax.PerformClick()
                       Assert.Equal(900S, m.depths(P))
                       m.btnMin.PerformClick()
                       Assert.Equal(700S, m.depths(P))
                       m.sbVideo.Value = 30
                       Assert.Equal(900S, m.depths(P))

                       m.sbVideo.Value = 2
                       Assert.Equal("2 / 30", frame.Text)
                       Assert.Equal(750S, m.depths(P))
                       m.cutLow.PerformClick()
                       Assert.Equal("1 / 28", frame.Text)
                       Assert.Equal(900S, m.depths(P))
                       m.sbVideo.Value = 2
                       m.cutHigh.PerformClick()
                       Assert.Equal("2 / 2", frame.Text)
                       m.btnAverage.PerformClick()
                       Assert.Equal(800S, m.depths(P))

                       Key(m, Keys.PageDown)
                       Assert.True(WaitFor(Function() m.pbStatus.Value >= 3))
                       Key(m, Keys.PageUp)
                       Assert.True(m.btnVideoStart.Enabled)
                       Assert.False(m.lbl_Recording.Visible)
                       Assert.InRange(m.pbStatus.Value, 3, 29)
                       Assert.Equal("1 / " & m.pbStatus.Value, frame.Text)
                   End Sub)
    End Sub

    ''' <summary>Points the camera stand-in at three frames (depth 700, 750, 900 with 20 more on the
    ''' left half; colour red 40, 120, 240) that it plays in turn.</summary>
    Private Shared Function ThreeFrames() As String
        Dim frames = Camera(Function(x, y) 700 + If(x < 320, 20, 0), Color.FromArgb(40, 0, 0))
        WriteDepthFrame(frames, "frame2", Function(x, y) 750 + If(x < 320, 20, 0))
        WriteColorFrame(frames, "frame2", Color.FromArgb(120, 0, 0))
        WriteDepthFrame(frames, "frame3", Function(x, y) 900 + If(x < 320, 20, 0))
        WriteColorFrame(frames, "frame3", Color.FromArgb(240, 0, 0))
        Return frames
    End Function

    Private Shared Sub Key(ByVal form As Form, ByVal code As Keys)
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(form, {New KeyEventArgs(code)})
    End Sub

End Class
