Imports BodyScanK.Renrotor

''' <summary>
''' Each test opens frm_Vollbild with btnVollbild inside an Answers block whose lambda receives the
''' window and does all its checks there. Every lambda ends with btnAbbrechen, and the asserts after
''' the block run once the window is gone.
''' </summary>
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
                       ' The test takes btnVideoStart being enabled again as the end of the
                       ' recording that the slider and average checks below need.
                       Assert.True(WaitFor(Function() m.btnVideoStart.Enabled))
                       Dim last As Image = Nothing
                       Using New Answers(Sub(d)
                                             Dim v = DirectCast(d, frm_Vollbild)
                                             ' Opened maximised in landscape, the function group
                                             ' sits in the right-hand 120 pixels and the picture
                                             ' fills the width to the left of it.
                                             Assert.True(v.Width > v.Height)
                                             Assert.Equal(v.Width - 120, v.grpFunctions.Left)
                                             Assert.Equal(v.Width - 120, v.imgDisplay.Width)
                                             ' Turned into a 600 x 800 portrait window, the layout
                                             ' moves the function group to the bottom 120 pixels
                                             ' and gives the picture the full width.
                                             v.WindowState = FormWindowState.Normal
                                             v.Size = New Size(600, 800)
                                             Assert.Equal(v.Height - 120, v.grpFunctions.Top)
                                             Assert.Equal(v.Width, v.imgDisplay.Width)

                                             Dim before = v.imgDisplay.Image
                                             ' btnStart here drives the monitor's own scan,
                                             ' m.isRunning. A new image object in imgDisplay shows
                                             ' that frames reach the full-screen picture.
                                             v.btnStart.PerformClick()
                                             Assert.True(m.isRunning)
                                             Assert.True(WaitFor(Function() v.imgDisplay.Image IsNot before), "no frame in full screen")
                                             v.btnPause.PerformClick()
                                             Assert.False(m.isRunning)
                                             Assert.True(v.btnStart.Enabled)

                                             ' The four image-type buttons set the monitor's
                                             ' m.mode to 5, 7, 9 and 0, so both windows work from
                                             ' one display mode. Type 1 shows the monitor's
                                             ' LivePicture object itself.
                                             v.btnImageType2.PerformClick()
                                             Assert.Equal(5, m.mode)
                                             v.btnImageType3.PerformClick()
                                             Assert.Equal(7, m.mode)
                                             v.btnImageType4.PerformClick()
                                             Assert.Equal(9, m.mode)
                                             v.btnImageType1.PerformClick()
                                             Assert.Equal(0, m.mode)
                                             Assert.Same(m.LivePicture, v.imgDisplay.Image)

                                             ' Multi puts LivePicture into imgReal and halves the
                                             ' display height; with the 800-pixel window that
                                             ' gives (800 - 100) \ 2 = 350.
                                             v.btnMulti.PerformClick()
                                             Assert.True(v.imgReal.Visible)
                                             Assert.Same(m.LivePicture, v.imgReal.Image)
                                             Assert.Equal((v.Height - 100) \ 2, v.imgDisplay.Height)
                                             v.btnMulti.PerformClick()
                                             Assert.False(v.imgReal.Visible)

                                             ' Starting from 0, each press of btnProfile steps
                                             ' PictureProfile through 1, 2 and 0, and imgProfile
                                             ' is shown only for the two non-zero values.
                                             For Each expected In {1, 2, 0}
                                                 v.btnProfile.PerformClick()
                                                 Assert.Equal(expected, v.PictureProfile)
                                                 Assert.Equal(expected > 0, v.imgProfile.Visible)
                                             Next

                                             ' Video: the full-screen slider runs the other way, end to end over frames 1..N.
                                             Assert.True(v.grpVideo.Visible)
                                             ' Setting a scroll bar's Value does not raise Scroll,
                                             ' so the helper raises OnScroll to run the form's
                                             ' handler as a user drag would.
                                             Dim scroll = Sub(value As Integer)
                                                              v.sbVideo.Value = value
                                                              Raise(v.sbVideo, "OnScroll", EventArgs.Empty)
                                                          End Sub
                                             ' The sliders run opposite ways: v.Maximum selects
                                             ' frame 1, one step less selects frame 2, and
                                             ' v.Minimum selects the last frame,
                                             ' m.sbVideo.Maximum.
                                             scroll(v.sbVideo.Maximum)
                                             Assert.Equal(1, m.sbVideo.Value)
                                             scroll(v.sbVideo.Minimum)
                                             Assert.Equal(m.sbVideo.Maximum, m.sbVideo.Value)
                                             scroll(v.sbVideo.Maximum - 1)
                                             Assert.Equal(2, m.sbVideo.Value)
                                             ' Selecting a frame makes m.depths the very array
                                             ' held in VideoDepths, not a copy of it.
                                             Assert.Same(m.VideoDepths(2), m.depths)
                                             v.btnAverage.PerformClick()

                                             ' imgDisplay 960 x 720: 1.5 screen pixels a frame pixel.
                                             v.Size = New Size(1080, 740)
                                             ' Mouse (351, 150) falls on frame pixel (234, 100).
                                             ' Mirrored, that column holds 700 + (639 - 234) \ 8 =
                                             ' 750 mm in frame 1 and 850 mm in frame 2, and 80.0
                                             ' cm is their mean after btnAverage.
                                             Raise(v.imgDisplay, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 351, 150, 0))
                                             Assert.Equal("80.0 cm", v.lblCoordinates.Text)
                                             ' Moving over imgProfile writes to the same
                                             ' lblCoordinates, so the 79.2 cm reading replaces the
                                             ' picture's reading.
                                             Raise(v.imgProfile, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 450, 300, 0))
                                             Assert.Equal("79.2 cm", v.lblCoordinates.Text)
                                             Dim profile = DirectCast(v.imgProfile.Image, Bitmap)
                                             Assert.Equal(Color.White.ToArgb(), profile.GetPixel(100, 200).ToArgb())
                                             Assert.Equal(Color.Cyan.ToArgb(), profile.GetPixel(100, 197).ToArgb())
                                             Assert.Equal(Color.Red.ToArgb(), profile.GetPixel(300, 50).ToArgb())

                                             ' btnSave opens frm_Record with the monitor's current
                                             ' depths array itself as depthsCopy, and the lambda
                                             ' closes the form at once.
                                             Using New Answers(Sub(r)
                                                                   Assert.Same(m.depths, DirectCast(r, frm_Record).depthsCopy)
                                                                   r.Close()
                                                               End Sub)
                                                 v.btnSave.PerformClick()
                                             End Using
                                             ' Once the window has closed, the monitor is expected
                                             ' to show the last image object that frm_Vollbild
                                             ' displayed.
                                             last = v.imgDisplay.Image
                                             v.btnAbbrechen.PerformClick()
                                         End Sub)
                           m.btnVollbild.PerformClick()
                       End Using
                       Assert.False(frm_Vollbild_IsVisible)
                       Assert.Same(last, m.imgDisplay.Image)
                   End Sub)
    End Sub

    <Fact>
    Public Sub FullScreen_RestartsAutoReStartSecondsAfterPause()
        OnUiThread(Sub()
                       Camera(Function(x, y) 800)
                       ' AutoReStart=1 should restart the scan about one second after a pause made
                       ' in frm_Vollbild; the window of 0.9 to 3 s allows for timer and polling
                       ' delay.
                       WriteIni("[Settings]", "AutoReStart=1")
                       Dim m = StartMonitor(NewFolder())
                       Using New Answers(Sub(d)
                                             Dim v = DirectCast(d, frm_Vollbild)
                                             v.btnStart.PerformClick()
                                             v.btnPause.PerformClick()
                                             Dim paused = DateTime.Now
                                             Assert.False(m.isRunning)
                                             Assert.True(WaitFor(Function() m.isRunning, 5), "no restart")
                                             Assert.InRange((DateTime.Now - paused).TotalSeconds, 0.9, 3)
                                             Assert.False(v.btnStart.Enabled)
                                             ' Pausing again before closing leaves the scan
                                             ' stopped, so the two-second wait after the window
                                             ' closes can show that no restart outlives it.
                                             v.btnPause.PerformClick()
                                             v.btnAbbrechen.PerformClick()
                                         End Sub)
                           m.btnVollbild.PerformClick()
                       End Using
                       ' closed, the full screen restarts nothing
                       Pump(2000)
                       Assert.False(m.isRunning)
                   End Sub)
    End Sub

    <Fact>
    Public Sub FullScreen_ClipboardBmiText_CountsDownToTheReport()
        OnUiThread(Sub()
                       ' BMIReportAuto=2 starts a two-step countdown on btnReport once BMI text
                       ' arrives, and the report opens when the countdown runs out.
                       WriteIni("[Settings]", "BMIReportAuto=2", "BMIReportDisplay=1")
                       Dim m = StartMonitor(NewFolder())
                       Assert.NotNull(m.imgDisplay.Image)
                       Dim report As frm_FlashReport = Nothing
                       Dim shown As String = Nothing
                       Dim opened As DateTime
                       Using New Answers(Sub(d)
                                             Dim v = DirectCast(d, frm_Vollbild)
                                             m.depths = New Short(640 * 480 - 1) {}
                                             v.btnImageType2.PerformClick()             ' drawn into the full screen's picture alone
                                             Assert.NotSame(m.imgDisplay.Image, v.imgDisplay.Image)
                                             Using New Answers(Sub(r)
                                                                   report = DirectCast(r, frm_FlashReport)
                                                                   opened = DateTime.Now
                                                                   ' The guard closes the report after 4 s so the test
                                                                   ' cannot hang on an open report; the timing check
                                                                   ' below expects the report to close itself sooner.
                                                                   Dim guard As New Windows.Forms.Timer With {.Interval = 4000, .Enabled = True}
                                                                   AddHandler guard.Tick, Sub()
                                                                                              guard.Stop()
                                                                                              r.Close()
                                                                                          End Sub
                                                                   ' The labels are read as soon as the report shows,
                                                                   ' before it closes.
                                                                   shown = String.Join(" / ", report.lblWeight.Text, report.lblHeight.Text, report.lblBMI.Text)
                                                                   ' The report shows the full-screen window's current
                                                                   ' picture object, not a copy of it.
                                                                   Assert.Same(v.imgDisplay.Image, report.imgScan.Image)
                                                               End Sub)
                                                 ' The pipe-separated weight, height and BMI are
                                                 ' joined by ~ into lblClipboard, and the clipboard
                                                 ' is emptied once the text is taken.
                                                 Clipboard.SetText("72.5 kg | 1.80 m | BMI 22.4")
                                                 Assert.True(WaitFor(Function() v.lblClipboard.Text = "72.5~1.80~22.4", 5))
                                                 Assert.False(Clipboard.ContainsText())
                                                 ' The countdown shows its remaining steps in
                                                 ' brackets on a second line of the button text.
                                                 Assert.Equal("Report" & vbCrLf & "(2)", v.btnReport.Text)
                                                 Assert.True(WaitFor(Function() v.btnReport.Text = "Report" & vbCrLf & "(1)", 5))
                                                 Assert.Null(report)
                                                 Assert.True(WaitFor(Function() report IsNot Nothing AndAlso Not report.Visible, 5), "the report did not open")
                                                 ' The time from the report opening to it being found
                                                 ' closed lies between 0.8 and 3.5 s, under the 4 s
                                                 ' guard, so the report closed itself.
                                                 Assert.InRange((DateTime.Now - opened).TotalSeconds, 0.8, 3.5)
                                             End Using
                                             Assert.Equal("Weight: 72.5 kg / Height: 1.80 m / BMI: 22.4", shown)
                                             Assert.Equal("Report", v.btnReport.Text)
                                             v.btnAbbrechen.PerformClick()
                                         End Sub)
                           m.btnVollbild.PerformClick()
                       End Using
                   End Sub)
    End Sub

    <Fact>
    Public Sub FullScreen_ClipboardText_TakenOnlyWithBmiAndTwoBars_CountdownOnlyWithBmiReportAuto()
        OnUiThread(Sub()
                       Dim m = StartMonitor(NewFolder())
                       Using New Answers(Sub(d)
                                             Dim v = DirectCast(d, frm_Vollbild)
                                             ' This text has no BMI, so the window leaves the
                                             ' clipboard alone; the 1.5 s pump gives the window
                                             ' time to act before the check.
                                             Clipboard.SetText("72.5 kg | 1.80 m | 22.4")
                                             Pump(1500)
                                             Assert.Equal("72.5 kg | 1.80 m | 22.4", Clipboard.GetText())

                                             ' With BMI but only one bar, the text is still taken
                                             ' off the clipboard, yet the label keeps the text
                                             ' lblClipboard because the height field is missing.
                                             Clipboard.SetText("72.5 kg | BMI 22.4")
                                             Assert.True(WaitFor(Function() Not Clipboard.ContainsText(), 5))
                                             Assert.Equal("lblClipboard", v.lblClipboard.Text)

                                             Clipboard.SetText("72.5 kg | 1.80 m | BMI 22.4")
                                             Assert.True(WaitFor(Function() v.lblClipboard.Text = "72.5~1.80~22.4", 5))
                                             ' The three values are also kept as strings in the
                                             ' module fields diet_kg, diet_height and diet_bmi.
                                             Assert.Equal({"72.5", "1.80", "22.4"}, {diet_kg, diet_height, diet_bmi})
                                             ' With no BMIReportAuto in the INI, no countdown
                                             ' starts.
                                             Assert.Equal("Report", v.btnReport.Text)
                                             v.btnAbbrechen.PerformClick()
                                         End Sub)
                           m.btnVollbild.PerformClick()
                       End Using
                   End Sub)
    End Sub

    <Fact>
    Public Sub FullScreen_DietMode_ShowsTheFlashMovie_ClosesOnlyOnTheCode()
        OnUiThread(Sub()
                       WriteIni("[Settings]", "FullscreenBMIFlash=True")
                       Dim m = StartMonitor(NewFolder())
                       Dim movie = Path.Combine(Folder, "flashBMI.swf")
                       ' diet_insoles is module state set before the click that opens the window.
                       ' It is reset in Finally so later tests are not affected.
                       diet_insoles = True
                       Try
                           Using New Answers(Sub(d)
                                                 Dim v = DirectCast(d, frm_Vollbild)
                                                 Assert.True(v.Flash.Visible)
                                                 Assert.Equal(400, v.imgDisplay.Top)
                                                 Assert.True(v.imgReal.Visible)
                                                 Assert.False(v.btnSave.Visible)
                                                 ' The movie starts as flashCI.swf while flashBMI.swf
                                                 ' is absent from Folder. Once that file exists and
                                                 ' the window is repainted, the test expects a switch
                                                 ' to flashBMI.swf within 5 s.
                                                 Assert.True(WaitFor(Function() v.Flash.Movie IsNot Nothing))
                                                 Assert.Equal(Folder & "\flashCI.swf", v.Flash.Movie)
                                                 ' An empty file is enough, because the switch is
                                                 ' checked on the movie path, not on its content.
                                                 File.WriteAllText(movie, "")
                                                 v.Invalidate()
                                                 Assert.True(WaitFor(Function() v.Flash.Movie = Folder & "\flashBMI.swf", 5))

                                                 ' A wrong code typed into the input box leaves the
                                                 ' window open; only the other code answered below
                                                 ' closes it.
                                                 Using New Answers(Press("OK", typed:="1234"))
                                                     v.btnAbbrechen.PerformClick()
                                                 End Using
                                                 Assert.True(v.Visible)
                                                 Using New Answers(Press("OK", typed:="0000"))
                                                     v.btnAbbrechen.PerformClick()
                                                 End Using
                                             End Sub)
                               m.btnVollbild.PerformClick()
                           End Using
                           Assert.False(frm_Vollbild_IsVisible)
                       Finally
                           diet_insoles = False
                           ' The empty movie file is removed so that other tests start again with
                           ' flashCI.swf.
                           File.Delete(movie)
                       End Try
                   End Sub)
    End Sub

End Class
