Imports BodyScanK.Renrotor

''' <summary>Rules of bas_Function that the display, mouse and live-scan jobs rest on.</summary>
Public Class FunctionRuleTests

    <Fact>
    Public Sub MapRainbowColor_RunsFromRedOverYellowGreenAndCyanToBlue()
        ' Red at the far end, blue at 0, as the rainbow layer calls it.
        Assert.Equal(Color.FromArgb(255, 100, 0), MapRainbowColor(923, 1023, 0))
        Assert.Equal(Color.FromArgb(255, 255, 0), MapRainbowColor(768, 1023, 0))    ' the red band's last step
        Assert.Equal(Color.FromArgb(211, 255, 0), MapRainbowColor(723, 1023, 0))
        Assert.Equal(Color.FromArgb(0, 255, 88), MapRainbowColor(423, 1023, 0))
        Assert.Equal(Color.FromArgb(0, 123, 255), MapRainbowColor(123, 1023, 0))
        Assert.Equal(Color.FromArgb(0, 0, 255), MapRainbowColor(-5, 1023, 0))     ' below 0 counts as 0
    End Sub

    <Fact>
    Public Sub RealWorldXYZ_ScalesTheCentreOffsetsByTheFieldOfView()
        RealWorldXYZ(1000, 120, 160)
        Assert.Equal(271, GetXYZ.x)      ' 1000 * tan(28.5°) * 160 / 320
        Assert.Equal(223, GetXYZ.y)      ' 1000 * tan(24°) * 120 / 240
        Assert.Equal(1000, GetXYZ.z)
    End Sub

    <Fact>
    Public Sub CreateKaliArray_ProjectsFromTheImageCentre()
        Dim frame(307200) As Short
        frame(300 + 240 * 640) = 1000 : frame(340 + 240 * 640) = 1000    ' 20 pixels either side of (320, 240)
        Dim kali = DirectCast(CreateKaliArray(frame, 600, 1500), Short(,))
        Assert.Equal({840, 0}, {UBound(kali, 1), UBound(kali, 2)})       ' (±20) * 990 * 0.0021 = ±42, in tenths
        Assert.Equal({10000S, 10000S}, {kali(0, 0), kali(840, 0)})
    End Sub

    <Fact>
    Public Sub MirrorAndFlip_TurnTheFrameInPlace()
        Dim frame(307200) As Short
        frame(0) = 1 : frame(639) = 2 : frame(479 * 640) = 3 : frame(307200) = 9
        Mirror_Array(frame)
        Assert.Equal({2S, 1S, 0S, 3S}, {frame(0), frame(639), frame(479 * 640), frame(639 + 479 * 640)})
        Flip_Array(frame)
        Assert.Equal({0S, 3S, 2S, 1S}, {frame(0), frame(639), frame(479 * 640), frame(639 + 479 * 640)})
        Assert.Equal(9S, frame(307200))
    End Sub

    <Fact>
    Public Sub SmoothArray_AveragesEachPixelOverItsInRangeFrames()
        Dim kept = LoopCount
        LoopCount = 4
        Dim frame As Short() = Nothing
        For Each depth In {1000S, 1010S, 3000S, 1020S}      ' the third frame lies beyond 600..1500
            frame = New Short(307200) {}
            frame(0) = depth
            frame(1) = 3000
            Smooth_Array(frame, 600, 1500)
        Next
        For Each empty In {0, 1, 2, 3}          ' leave the ring empty for the live scans of other tests
            Smooth_Array(New Short(307200) {}, 600, 1500)
        Next
        LoopCount = kept
        Assert.Equal(1010S, frame(0))    ' (1000 + 1010 + 1020) / 3
        Assert.Equal(0S, frame(1))
    End Sub

End Class
