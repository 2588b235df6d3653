Public Class VideoTests

    ''' <summary>Pixel (10, 10), where the stand-in's frames hold 700, 750 and 1100 once mirrored.</summary>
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
                       m.btnVideoStart.PerformClick()
                       m.btnVideoStop.PerformClick()                   ' before the first frame
                       Assert.True(m.btnVideoStart.Enabled)

                       ' PageDown starts a recording; the test expects 30 frames before the
                       ' recording stops by itself.
                       Raise(m, "OnKeyDown", New KeyEventArgs(Keys.PageDown))
                       Assert.True(m.lbl_Recording.Visible)
                       Assert.True(WaitFor(Function() m.btnVideoStart.Enabled), "the recording did not stop when full")
                       Assert.Equal("1 / 30", frame.Text)
                       ' Frames cycle 700, 750, 1100 from frame 1, so frame 4 repeats 700, and
                       ' frame 30, with (30 - 1) mod 3 = 2, gives 1100.
                       Assert.Equal({700S, 750S, 1100S, 700S, 1100S}, {1, 2, 3, 4, 30}.Select(Function(i) m.VideoDepths(i)(P)))
                       Assert.Equal(700S, m.depths(P))

                       ' The expected 725 lies halfway between frame 1's 700 and frame 2's 750.
                       Raise(m, "OnKeyDown", New KeyEventArgs(Keys.OemPeriod))
                       Assert.Equal(725S, m.depths(P))
                       m.btnMax.PerformClick()
                       Assert.Equal(750S, m.depths(P))
                       m.sbVideo.Value = 30
                       Assert.Equal(1100S, m.depths(P))

                       m.sbVideo.Value = 4
                       Assert.Equal("4 / 30", frame.Text)
                       Assert.Equal(700S, m.depths(P))
                       ' Cutting low at frame 4 drops frames 1 to 4, so 26 remain, and old frame
                       ' 5, with (5 - 1) mod 3 = 1, now shows 750.
                       m.cutLow.PerformClick()
                       Assert.Equal("1 / 26", frame.Text)
                       Assert.Equal(750S, m.depths(P))
                       m.sbVideo.Value = 2
                       ' Frame 2 is now old frame 6, which holds 1100; cutting high keeps only
                       ' frames 1 and 2, that is 750 and 1100.
                       m.cutHigh.PerformClick()
                       Assert.Equal("2 / 2", frame.Text)
                       Assert.Equal(1100S, m.depths(P))
                       ' Averaging is expected to give 750, not the 925 that a plain mean of both
                       ' frames would give.
                       m.btnAverage.PerformClick()
                       Assert.Equal(750S, m.depths(P))
                       Assert.Equal(0S, m.depths(0))                   ' row 0 is not averaged, as in max and min
                       m.btnMin.PerformClick()
                       Assert.Equal(750S, m.depths(P))

                       ' A second recording is stopped early by PageUp after at least three
                       ' frames, and the bar's value then equals the frame count the label shows.
                       Raise(m, "OnKeyDown", New KeyEventArgs(Keys.PageDown))
                       Assert.True(WaitFor(Function() m.pbStatus.Value >= 3))
                       Raise(m, "OnKeyDown", New KeyEventArgs(Keys.PageUp))
                       Assert.True(m.btnVideoStart.Enabled)
                       Assert.False(m.lbl_Recording.Visible)
                       Assert.InRange(m.pbStatus.Value, 3, 29)
                       Assert.Equal("1 / " & m.pbStatus.Value, frame.Text)
                       ' The load's file dialog is cancelled; leaving the Using asserts that the
                       ' dialog did open.
                       Using New Answers(Press("Cancel"))
                           m.btnVideoLoad.PerformClick()
                       End Using
                       m.sbVideo.Value = 2
                       Assert.NotNull(m.LivePicture)                   ' a cancelled load keeps the pictures
                   End Sub)
    End Sub

    <Fact>
    Public Sub Video_SaveAndLoad_GiveTheFramesBackInOrder()
        ' The target folder and the snapshot live outside the UI threads, so the second run,
        ' started afresh, can load what the first run saved and compare the two.
        Dim target = NewFolder()
        Dim recorded As List(Of Short()) = Nothing
        OnUiThread(Sub()
                       ThreeFrames()
                       WriteIni("[Video]", "RecordTime=1", "[Settings]", "ExportPath=" & target)
                       Dim m = StartMonitor(NewFolder())
                       m.btnVideo.PerformClick()
                       m.btnVideoStart.PerformClick()
                       Assert.True(WaitFor(Function() m.btnVideoStart.Enabled))
                       m.sbVideo.Value = 4
                       ' Keeping frames 1 to 4 makes the saved clip 700, 750, 1100 and 700.
                       m.cutHigh.PerformClick()
                       recorded = Enumerable.Range(1, 4).Select(Function(i) m.VideoDepths(i).ToArray()).ToList()
                       ' The first dialog is confirmed as it stands; the second gets the name
                       ' clip, which prefixes both the .r3v file and the numbered JPEG files.
                       Using New Answers(Press("OK"), Press("OK", typed:="clip"))
                           m.btnVideoSave.PerformClick()
                       End Using
                       Assert.Equal({"clip.r3v", "clip0001.jpg", "clip0002.jpg", "clip0003.jpg", "clip0004.jpg"}, Directory.GetFiles(target).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))
                   End Sub)
        OnUiThread(Sub()
                       ' A new start in which nothing was recorded.
                       Dim m = StartMonitor(NewFolder())
                       m.btnVideo.PerformClick()
                       Using New Answers(Press("Open", typed:=target & "clip.r3v"))
                           m.btnVideoLoad.PerformClick()
                       End Using
                       m.btnImageType1.PerformClick()
                       m.sbVideo.Value = m.sbVideo.Minimum                 ' the slider's first stop
                       Assert.Equal("1 / 4", Find(Of Label)(m, "lblFrame").Text)
                       For i = 1 To 4
                           Assert.Equal(recorded(i - 1), m.VideoDepths(i))
                           m.sbVideo.Value = i
                           Assert.Same(m.LivePicture, m.imgDisplay.Image)
                           Assert.NotEqual(Imaging.PixelFormat.Format24bppRgb, m.LivePicture.PixelFormat)   ' Mono shows no 24-bit bitmap
                           ' The red channel follows the colour cycle 40, 120, 240, 40 within 8
                           ' either side, so frame 3 accepts values from 232 to 248.
                           Assert.InRange(CInt(m.LivePicture.GetPixel(320, 240).R), {40, 120, 240, 40}(i - 1) - 8, {40, 120, 240, 40}(i - 1) + 8)
                       Next
                   End Sub)
    End Sub

    <Fact>
    Public Sub Video_Fps3_KeepsEveryFourthFrame()
        OnUiThread(Sub()
                       ThreeFrames()
                       WriteIni("[Video]", "RecordTime=1", "FPS=3")
                       Dim m = StartMonitor(NewFolder())
                       m.btnVideo.PerformClick()
                       m.btnVideoStart.PerformClick()
                       Assert.True(WaitFor(Function() m.btnVideoStart.Enabled))
                       ' Eight stored frames match taking every fourth frame of a 30-frame
                       ' recording: frames 1, 5, ..., 29. Because the camera repeats every three
                       ' frames, each kept frame moves one step on: frame 1 is 700, frame 5 is
                       ' 750, frame 9 is 1100.
                       Assert.Equal("1 / 8", Find(Of Label)(m, "lblFrame").Text)
                       Assert.Equal({700S, 750S, 1100S, 700S, 750S, 1100S, 700S, 750S}, Enumerable.Range(1, 8).Select(Function(i) m.VideoDepths(i)(P)))
                   End Sub)
    End Sub

    ''' <summary>Points the camera stand-in at three frames that it plays in turn: depth 700, 750 and
    ''' 1100 (beyond the default range 600 - 1000), 20 more on the left half; colour red 40, 120, 240.</summary>
    Private Shared Function ThreeFrames() As String
        Dim frames = Camera(Function(x, y) 700 + If(x < 320, 20, 0), Color.FromArgb(40, 0, 0))
        WriteDepthFrame(frames, "frame2", Function(x, y) 750 + If(x < 320, 20, 0))
        WriteColorFrame(frames, "frame2", Color.FromArgb(120, 0, 0))
        WriteDepthFrame(frames, "frame3", Function(x, y) 1100 + If(x < 320, 20, 0))
        WriteColorFrame(frames, "frame3", Color.FromArgb(240, 0, 0))
        Return frames
    End Function

End Class
