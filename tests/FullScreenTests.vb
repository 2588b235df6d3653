Imports BodyScanK.Renrotor

Public Class FullScreenTests

    <Fact>
    Public Sub FullScreen_DrivesTheMonitor()
        OnUiThread(Sub()
                       ' Two frames in turn; mirrored, column c holds 700 (frame 1) or 800 (frame 2) + (639 - c) \ 8.
                       Dim frames = Camera(Function(x, y) 700 + x \ 8)
                       WriteDepthFrame(frames, "frame2", Function(x, y) 800 + x \ 8)
                       WriteIni("[Video]", "RecordTime=1", "[Settings]", "SmoothCount=1")
                       Dim m = StartMonitor(NewFolder())
                       m.btnVideo.PerformClick()
                       m.btnVideoStart.PerformClick()
                       Assert.True(WaitFor(Function() m.btnVideoStart.Enabled))
                       Dim last As Image = Nothing
                       Using New Answers(Sub(d)
                                             Dim v = DirectCast(d, frm_Vollbild)
                                             Assert.True(v.Width > v.Height)
                                             Assert.Equal(v.Width - 120, v.grpFunctions.Left)
                                             Assert.Equal(v.Width - 120, v.imgDisplay.Width)
                                             v.WindowState = FormWindowState.Normal
                                             v.Size = New Size(600, 800)
                                             Assert.Equal(v.Height - 120, v.grpFunctions.Top)
                                             Assert.Equal(v.Width, v.imgDisplay.Width)

                                             Dim before = v.imgDisplay.Image
                                             v.btnStart.PerformClick()
                                             Assert.True(m.isRunning)
                                             Assert.True(WaitFor(Function() v.imgDisplay.Image IsNot before), "no frame in full screen")
                                             v.btnPause.PerformClick()
                                             Assert.False(m.isRunning)
                                             Assert.True(v.btnStart.Enabled)

                                             v.btnImageType2.PerformClick()
                                             Assert.Equal(5, m.mode)
                                             v.btnImageType3.PerformClick()
                                             Assert.Equal(7, m.mode)
                                             v.btnImageType4.PerformClick()
                                             Assert.Equal(9, m.mode)
                                             v.btnImageType1.PerformClick()
                                             Assert.Equal(0, m.mode)
                                             Assert.Same(m.LivePicture, v.imgDisplay.Image)

                                             v.btnMulti.PerformClick()
                                             Assert.True(v.imgReal.Visible)
                                             Assert.Same(m.LivePicture, v.imgReal.Image)
                                             Assert.Equal((v.Height - 100) \ 2, v.imgDisplay.Height)
                                             v.btnMulti.PerformClick()
                                             Assert.False(v.imgReal.Visible)

                                             For Each expected In {1, 2, 0}
                                                 v.btnProfile.PerformClick()
                                                 Assert.Equal(expected, v.PictureProfile)
                                                 Assert.Equal(expected > 0, v.imgProfile.Visible)
                                             Next

                                             ' Video: the full-screen slider runs the other way.
                                             Assert.True(v.grpVideo.Visible)
                                             v.sbVideo.Value = v.sbVideo.Maximum - 2
                                             Raise(v.sbVideo, "OnScroll", EventArgs.Empty)
                                             Assert.Equal(2, m.sbVideo.Value)
                                             Assert.Same(m.VideoDepths(2), m.depths)
                                             v.btnAverage.PerformClick()

                                             ' imgDisplay 960 x 720: 1.5 screen pixels a frame pixel.
                                             v.Size = New Size(1080, 740)
                                             Raise(v.imgDisplay, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 351, 150, 0))
                                             Assert.Equal("80.0 cm", v.lblCoordinates.Text)
                                             Raise(v.imgProfile, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 450, 300, 0))
                                             Assert.Equal("79.2 cm", v.lblCoordinates.Text)
                                             Dim profile = DirectCast(v.imgProfile.Image, Bitmap)
                                             Assert.Equal(Color.White.ToArgb(), profile.GetPixel(100, 200).ToArgb())
                                             Assert.Equal(Color.Cyan.ToArgb(), profile.GetPixel(100, 197).ToArgb())
                                             Assert.Equal(Color.Red.ToArgb(), profile.GetPixel(300, 50).ToArgb())

                                             Using New Answers(Sub(r)
                                                                   Assert.Same(m.depths, DirectCast(r, frm_Record).depthsCopy)
                                                                   r.Close()
                                                               End Sub)
                                                 v.btnSave.PerformClick()
                                             End Using
                                             last = v.imgDisplay.Image
                                             v.btnAbbrechen.PerformClick()
                                         End Sub)
                           m.btnVollbild.PerformClick()
                       End Using
                       Assert.False(frm_Vollbild_IsVisible)
                       Assert.Same(last, m.imgDisplay.Image)
                   End Sub)
    End Sub

    ''' <summary>Raises a control's protected On... method, for events that only a user's mouse raises.</summary>
    Private Shared Sub Raise(ByVal target As Control, ByVal method As String, ByVal e As EventArgs)
        target.GetType().GetMethod(method, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, {e.GetType()}, Nothing).Invoke(target, {e})
    End Sub

End Class
