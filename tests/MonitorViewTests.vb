Imports System.Reflection
Imports BodyScanK.Renrotor

''' <summary>
''' frm_Monitor's view and measuring jobs (PROJECT.md 3 to 7 and 16): display modes, distance range,
''' sensor tilt, the mouse on the picture, four-point measurement, the smooth button and closing.
''' Depths are given as btnLoad gives them, by assigning m.depths while the scan is paused; the
''' camera, where one is needed, sees nothing in range, so its frames leave the smoothing ring of
''' Smooth_Array (module state) empty for the live scans of other tests.
''' </summary>
Public Class MonitorViewTests
    Implements IDisposable

    ''' <summary>The cross and the set point are module state that outlives the form.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' xUnit builds a new instance for each test and disposes it afterwards, so these resets
        ' run after every test in the class.
        PictureDrawLineCenterX = 0
        PictureDrawLineCenterY = 0
        SetPoint = Nothing
    End Sub

#Region "3. Display modes"

    <Fact>
    Public Sub DisplayModes_TheBasicButtonsDrawTheDepthLayers()
        OnUiThread(Sub()
                       Dim m = StartMonitor(NewFolder())
                       ' 704 lies in the range 600..1000 of a first start, 2008 beyond it.
                       m.depths = Depths(Function(x, y) If(x < 320, 704, 2008))
                       m.btnImageType2.PerformClick()
                       Assert.Equal("51 51 51", Rgb(m, 100, 10))       ' grey: 12.75 * 704 Mod 255
                       Assert.Equal("0 0 0", Rgb(m, 500, 10))          ' background cut
                       m.btnImageType3.PerformClick()
                       Assert.Equal("128 19 11", Rgb(m, 100, 10))      ' 24 bit: 7040 Mod 256, 275 Mod 256, 10.7
                       Assert.Equal("0 0 0", Rgb(m, 500, 10))
                       m.btnImageType4.PerformClick()
                       Assert.Equal("0 255 245", Rgb(m, 100, 10))      ' rainbow: 104 mm of 400, colour 757
                       Assert.Equal("0 0 0", Rgb(m, 500, 10))
                       ' Rainbow stores display mode 9, the same number that frm_Vollbild's fourth
                       ' button sets as m.mode.
                       Assert.Equal("9", ReadIni("Display", "Display"))
                       m.btnImageType1.PerformClick()
                       ' Type 1 shows the LivePicture object itself rather than a drawn layer.
                       Assert.Same(m.LivePicture, m.imgDisplay.Image)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ColourByDepth_ShowsTheShiftedColourPictureWhereTheDepthIsInRange()
        OnUiThread(Sub()
                       ' A camera that sees only 0 lets the scan start. Pausing right after keeps
                       ' its frames from overwriting the depths and picture that are set by hand.
                       Camera(Function(x, y) 0)
                       Dim m = StartMonitor(NewFolder())
                       StartScan(m)
                       m.btnPause.PerformClick()
                       m.depths = Depths(Function(x, y) If(x < 320, 704, 2008))
                       m.LivePicture = New Bitmap(640, 480)
                       Using g = Graphics.FromImage(m.LivePicture)
                           g.Clear(Color.Blue)
                           g.FillRectangle(Brushes.Lime, 110, 55, 530, 425)
                       End Using
                       ' With trkXAdd at 10 and trkYAdd at 5, display pixel (x, y) takes the
                       ' picture's (x + 10, y + 5). So (100, 50) hits the lime corner at (110,
                       ' 55), while (99, 50) and (100, 49) fall on blue.
                       Find(Of TrackBar)(m, "trkXAdd").Value = 10
                       Find(Of TrackBar)(m, "trkYAdd").Value = 5
                       m.btnImageType5.PerformClick()
                       Assert.Equal("0 255 0", Rgb(m, 100, 50))        ' the picture's (110, 55)
                       Assert.Equal("0 0 255", Rgb(m, 99, 50))
                       Assert.Equal("0 0 255", Rgb(m, 100, 49))
                       ' Column 500 holds 2008 mm, outside the first-start range, and gets the
                       ' dark fill instead of the picture.
                       Assert.Equal("20 0 0", Rgb(m, 500, 50))         ' depth out of range
                       Assert.True(m.grpPictureMove.Visible)
                       Assert.Equal("10", ReadIni("Display", "AddPicX"))
                       ' The Y shift is stored under the key AddPixY.
                       Assert.Equal("5", ReadIni("Display", "AddPixY"))
                   End Sub)
    End Sub

    <Fact>
    Public Sub Highlight_PaintsTheDepthsNearTheNearestOneYellow()
        OnUiThread(Sub()
                       Dim m = StartMonitor(NewFolder())
                       m.depths = Depths(Function(x, y) If(x < 100, 704, If(x < 200, 744, 2008)))
                       m.btnImageType2.PerformClick()
                       ' The nearest in-range depth is 704. Depth 704 lies within 30 mm of it and
                       ' turns yellow by dropping blue, while 744 is 40 mm off and stays grey.
                       ' Both grey to 51, since 12.75 * 744 Mod 255 = 51.
                       Find(Of TrackBar)(m, "trkHighLight").Value = 30
                       Assert.Equal("51 51 0", Rgb(m, 50, 10))         ' within 30 mm of the nearest, 704
                       Assert.Equal("51 51 51", Rgb(m, 150, 10))
                       Assert.Equal("0 0 0", Rgb(m, 500, 10))
                   End Sub)
    End Sub

    <Fact>
    Public Sub ExpertList_IsShownAndItsGreyModeKeepsTheBackground()
        OnUiThread(Sub()
                       WriteIni("[Settings]", "ExpertDisplay=True")
                       Dim m = StartMonitor(NewFolder())
                       ' ExpertDisplay=True replaces the basic button group with the cmbImageType
                       ' list.
                       Dim list = Find(Of ComboBox)(m, "cmbImageType")
                       Assert.True(list.Visible)
                       Assert.False(m.grpBasicImageType.Visible)
                       m.depths = Depths(Function(x, y) 2008)
                       ' List index 4 is stored as Display=4 and, unlike btnImageType2, keeps the
                       ' 2008 mm background in grey.
                       list.SelectedIndex = 4
                       Assert.Equal("102 102 102", Rgb(m, 500, 10))    ' 12.75 * 2008 Mod 255, not cut
                       Assert.Equal("4", ReadIni("Display", "Display"))
                   End Sub)
    End Sub

#End Region

#Region "4. Distance range"

    <Fact>
    Public Sub DistanceRange_PresetsAndTypedValuesAreKeptForTheNextStart()
        ' The INI lines written by the first run are replayed into a second monitor to show that
        ' the choices survive a restart.
        Dim kept As String() = Nothing
        OnUiThread(Sub()
                       WriteIni("[Distance]", "DistanceLowSet1=70", "DistanceHighSet1=90")
                       Dim m = StartMonitor(NewFolder())
                       Dim minLabel = Find(Of Label)(m, "lblMinDistance")
                       Dim maxLabel = Find(Of Label)(m, "lblMaxDistance")
                       ' Preset 1 reads 70 and 90 cm from the INI but works in millimetres, 900
                       ' for the maximum. The maximum slider is hidden while a preset is chosen.
                       m.btnSetDistance1.Checked = True
                       Assert.Equal("70.0 cm", minLabel.Text)
                       Assert.Equal("90.0 cm", maxLabel.Text)
                       Assert.Equal(900, m.CurrentDistanceMax)
                       Assert.False(Find(Of TrackBar)(m, "trkMaxDistance").Visible)
                       m.btnSetDistanceUser.Checked = True
                       Assert.True(Find(Of TrackBar)(m, "trkMaxDistance").Visible)
                       ' The input boxes take centimetres in the order raised: 120 for the
                       ' maximum, then 65 for the minimum. The sliders then hold 1200 and 650 mm.
                       Using New Answers(Press("OK", typed:="120"), Press("OK", typed:="65"))
                           Raise(maxLabel, "OnDoubleClick", EventArgs.Empty)
                           Raise(minLabel, "OnDoubleClick", EventArgs.Empty)
                       End Using
                       Assert.Equal("65.0 cm", minLabel.Text)
                       Assert.Equal("120.0 cm", maxLabel.Text)
                       kept = File.ReadAllLines(Path.Combine(Folder, "BodyScanK.ini"))
                   End Sub)
        OnUiThread(Sub()
                       WriteIni(kept)
                       Dim m = StartMonitor(NewFolder())
                       Assert.True(m.btnSetDistanceUser.Checked)
                       Assert.Equal(650, Find(Of TrackBar)(m, "trkMinDistance").Value)
                       Assert.Equal(1200, Find(Of TrackBar)(m, "trkMaxDistance").Value)
                       Assert.Equal(1200, m.CurrentDistanceMax)
                   End Sub)
    End Sub

    <Fact>
    Public Sub Start_AppliesTheStoredPresetAndKeepsTheUserMinimumAt600()
        OnUiThread(Sub()
                       ' DistanceDefault=2 selects preset 2, 80 to 120 cm, at start. The stored
                       ' user minimum of 400 is raised to 600, both on the slider and once the
                       ' user setting is chosen.
                       WriteIni("[Distance]", "DistanceDefault=2", "DistanceLowSet1=70", "DistanceHighSet1=90",
                                "DistanceLowSet2=80", "DistanceHighSet2=120", "DistanceLowUser=400", "DistanceHighUser=1500")
                       Dim m = StartMonitor(NewFolder())
                       Assert.True(m.btnSetDistance2.Checked)
                       Assert.Equal(800, m.CurrentDistanceMin)
                       Assert.Equal(1200, m.CurrentDistanceMax)
                       Assert.Equal(600, Find(Of TrackBar)(m, "trkMinDistance").Value)
                       m.btnSetDistanceUser.Checked = True
                       Assert.Equal(600, m.CurrentDistanceMin)
                       Assert.Equal(1500, m.CurrentDistanceMax)
                       ' Choosing the user setting stores DistanceDefault as 3.
                       Assert.Equal("3", ReadIni("Distance", "DistanceDefault"))
                   End Sub)
    End Sub

    <Fact>
    Public Sub DistanceSliders_PushEachOtherAndIgnoreATypedNonNumberOrOutOfRangeValue()
        OnUiThread(Sub()
                       Dim m = StartMonitor(NewFolder())
                       Dim minSlider = Find(Of TrackBar)(m, "trkMinDistance")
                       Dim maxSlider = Find(Of TrackBar)(m, "trkMaxDistance")
                       ' The sliders keep the minimum one below the maximum. Moving one past the
                       ' other pushes the other to one millimetre beyond it, and both pushed
                       ' values go to the INI.
                       minSlider.Value = 1200
                       Assert.Equal(1201, maxSlider.Value)
                       Assert.Equal("1201", ReadIni("Distance", "DistanceHighUser"))
                       maxSlider.Value = 900
                       Assert.Equal(899, minSlider.Value)
                       Assert.Equal("899", ReadIni("Distance", "DistanceLowUser"))
                       ' A non-number, a maximum of 9999 and a negative minimum are each dropped,
                       ' which leaves the sliders at 899 and 900.
                       Using New Answers(Press("OK", typed:="abc"), Press("OK", typed:="9999"), Press("OK", typed:="-5"))
                           Raise(Find(Of Label)(m, "lblMinDistance"), "OnDoubleClick", EventArgs.Empty)
                           Raise(Find(Of Label)(m, "lblMaxDistance"), "OnDoubleClick", EventArgs.Empty)
                           Raise(Find(Of Label)(m, "lblMinDistance"), "OnDoubleClick", EventArgs.Empty)
                       End Using
                       Assert.Equal(899, minSlider.Value)
                       Assert.Equal(900, maxSlider.Value)
                   End Sub)
    End Sub

#End Region

#Region "5. Sensor tilt"

    <Fact>
    Public Sub Tilt_ReleasingTheSliderStoresTheAngleAndTiltsTheSensor()
        OnUiThread(Sub()
                       ' StartScan gives the test the sensor object m.nui whose angle is checked
                       ' below.
                       Camera(Function(x, y) 0)
                       Dim m = StartMonitor(NewFolder())
                       StartScan(m)
                       Dim tilt = Find(Of TrackBar)(m, "trkPosition")
                       tilt.Value = 12
                       ' The angle is stored and sent to the sensor when the slider is released,
                       ' which is raised here as OnMouseUp.
                       Raise(tilt, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                       Assert.Equal("12", ReadIni("Settings", "MotorPos"))
                       Assert.Equal(12, m.nui.ElevationAngle)
                   End Sub)
    End Sub

    <Fact>
    Public Sub Tilt_SetBeforeStart_IsAppliedWhenTheSensorOpens()
        OnUiThread(Sub()
                       Camera(Function(x, y) 0)
                       Dim m = StartMonitor(NewFolder())
                       Dim tilt = Find(Of TrackBar)(m, "trkPosition")
                       ' Set while no scan is running, the angle is stored now and applied later,
                       ' when StartScan opens the sensor.
                       tilt.Value = -8
                       Raise(tilt, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                       Assert.Equal("-8", ReadIni("Settings", "MotorPos"))
                       StartScan(m)
                       Assert.Equal(-8, m.nui.ElevationAngle)
                   End Sub)
    End Sub

#End Region

#Region "6. Mouse on the picture"

    <Fact>
    Public Sub MouseMove_ShowsTheRealWorldPointOfAnInRangeDepth()
        OnUiThread(Sub()
                       Dim m = StartMonitor(NewFolder())
                       Dim readout = Find(Of Label)(m, "lblDepth")
                       ' The upper half is at 1000 mm and the lower half at 2008 mm, which is
                       ' outside the default range.
                       m.depths = Depths(Function(x, y) If(y <= 240, 1000, 2008))
                       m.imgDisplay_MouseMove(m.imgDisplay, Mouse(320, 240))
                       Assert.Equal("X: 0 - Y: 0 - z: 1000", readout.Text)   ' the picture's centre
                       m.imgDisplay_MouseMove(m.imgDisplay, Mouse(480, 120))
                       ' 160 px right and 120 px up: 1000 * tan(28.5°) * 160 / 320 and 1000 * tan(24°) * 120 / 240
                       Assert.Equal("X: 271 - Y: 223 - z: 1000", readout.Text)
                       ' An out-of-range depth under the mouse clears the readout.
                       m.imgDisplay_MouseMove(m.imgDisplay, Mouse(480, 360))
                       Assert.Equal("", readout.Text)
                   End Sub)
    End Sub

    <Fact>
    Public Sub RightClick_MovesTheCrossLines()
        OnUiThread(Sub()
                       Dim m = StartMonitor(NewFolder())
                       m.depths = Depths(Function(x, y) 704)
                       m.btnImageType2.PerformClick()
                       ' A right click at (400, 300) moves the cross centre held in
                       ' PictureDrawLineCenterX and PictureDrawLineCenterY, which Dispose resets.
                       Raise(m.imgDisplay, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 400, 300, 0))
                       m.chkLINE.Checked = True
                       ' The lines are drawn in Color.GreenYellow's values through column 400 and
                       ' row 300, and showing them also stores LineDisplay=True.
                       Assert.Equal("173 255 47", Rgb(m, 400, 10))     ' green-yellow through the clicked point
                       Assert.Equal("173 255 47", Rgb(m, 10, 300))
                       Assert.Equal("51 51 51", Rgb(m, 320, 10))       ' no longer through the middle
                       Assert.Equal("True", ReadIni("Display", "LineDisplay"))
                   End Sub)
    End Sub

    <Fact>
    Public Sub SetPoint_TwoClicksAlignTheColourPictureWithTheDepths()
        OnUiThread(Sub()
                       Dim m = StartMonitor(NewFolder())
                       ' Depths rise by 1 mm every two pixels in x and in y, so each point has a
                       ' distinct value to check the alignment against.
                       m.depths = Depths(Function(x, y) 600 + x \ 2 + y \ 2)
                       m.chkSetPoint.Checked = True
                       m.btnImageType1.PerformClick()                  ' the colour picture's point
                       ' The first click marks the point in the colour picture and the second
                       ' marks the same point in the depths. Their offset, 335 - 320 = 15 and 250
                       ' - 240 = 10, is stored in SetPoint, and the check box clears itself.
                       ClickAt(m, 335, 250)
                       m.btnImageType2.PerformClick()                  ' the same point in the depths
                       ClickAt(m, 320, 240)
                       Assert.Equal(15, SetPoint.XDifference)
                       Assert.Equal(10, SetPoint.YDifference)
                       Assert.False(m.chkSetPoint.Checked)
                       m.btnImageType1.PerformClick()
                       ' With the offset applied, the mouse over the colour picture at (335, 250)
                       ' reads the depth at (320, 240): 600 + 160 + 120 = 880.
                       m.imgDisplay_MouseMove(m.imgDisplay, Mouse(335, 250))
                       Assert.EndsWith("z: 880", Find(Of Label)(m, "lblDepth").Text)   ' the depth at (320, 240)
                   End Sub)
    End Sub

#End Region

#Region "7. Four-point measurement"

    <Fact>
    Public Sub Measurement_MarkersReadTheDepthsAndTheirDifferences()
        OnUiThread(Sub()
                       Dim m = StartMonitor(NewFolder())
                       m.depths = Depths(Function(x, y) If(y < 240, If(x < 320, 650, 750), If(x < 320, 700, 901)))
                       m.chkMeasurement.Checked = True
                       Assert.True(m.picLeftUp.Visible)
                       Dim left = m.picLeftUp.Left
                       Raise(m.picLeftUp, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 50, 50, 0))
                       Assert.Equal(left, m.picLeftUp.Left)           ' moves only with the left button
                       ' Each marker a few pixels from the quadrants' corner.
                       Drag(m.picLeftUp, 316, 236)
                       Drag(m.picRightUp, 324, 236)
                       Drag(m.picLeftDown, 316, 244)
                       Drag(m.picRightDown, 324, 244)
                       Assert.NotEqual(left, m.picLeftUp.Left)
                       ' The labels are read only after a 400 ms pump, since the drags alone do
                       ' not fill them.
                       Pump(400)
                       Assert.Equal({"650", "750", "700", "901"}, {m.lblLeftUp.Text, m.lblRightUp.Text, m.lblLeftDown.Text, m.lblRightDown.Text})
                       ' Each difference is the first reading minus the second: up 650 - 750 =
                       ' -100, down 700 - 901 = -201, left 650 - 700 = -50, right 750 - 901 =
                       ' -151.
                       Assert.Equal({"-100", "-201", "-50", "-151"}, {m.lblDiffUp.Text, m.lblDiffDown.Text, m.lblDiffLeft.Text, m.lblDiffRight.Text})
                   End Sub)
    End Sub

    <Fact>
    Public Sub Tare_SubtractsTheDepthsAtCheckTimeAndOutOfRangePointsShowBlank()
        OnUiThread(Sub()
                       Dim m = StartMonitor(NewFolder())
                       ' The right upper marker is not dragged and reads pixel (0, 0).
                       m.depths = Depths(Function(x, y) If(x + y = 0, 2008, 700))
                       m.chkMeasurement.Checked = True
                       Drag(m.picLeftUp, 100, 100)
                       ' Checking chkSet0 records the depths at that moment as zero. After the
                       ' depths rise to 712, the dragged marker shows 712 - 700 = 12.
                       m.chkSet0.Checked = True
                       m.depths = Depths(Function(x, y) If(x + y = 0, 2008, 712))
                       Pump(400)
                       Assert.Equal("12", m.lblLeftUp.Text)
                       ' Pixel (0, 0) is 2008 mm, which is out of range, so that marker's label
                       ' stays blank.
                       Assert.Equal("", m.lblRightUp.Text)
                       ' The difference is 712 - 2008 = -1296, even though the far value itself
                       ' shows blank.
                       Assert.Equal("-1296", m.lblDiffUp.Text)          ' raw depths, no tare
                       m.chkSet0.Checked = False
                       ' Once chkSet0 is unchecked the tare is dropped, and after the pump the
                       ' label shows the plain 712.
                       Pump(400)
                       Assert.Equal("712", m.lblLeftUp.Text)
                   End Sub)
    End Sub

#End Region

#Region "16. Smooth button and closing"

    <Fact>
    Public Sub SmoothButton_AveragesEachDepthWithItsInRangeNeighbours()
        OnUiThread(Sub()
                       Dim m = StartMonitor(NewFolder())
                       ' The maximum is raised to 4000 mm so that the 3700 and 3790 patch counts
                       ' as in range.
                       Find(Of TrackBar)(m, "trkMaxDistance").Value = 4000
                       ' A far 3x3 patch: nine such depths add up beyond a Short.
                       m.depths = Depths(Function(x, y) If(x < 100 OrElse x > 102 OrElse y < 100 OrElse y > 102, 0,
                                                           If(x = 101 AndAlso y = 101, 3790, 3700)))
                       m.Button1.PerformClick()
                       Assert.Equal(3710S, m.depths(101 + 101 * 640))   ' (8 * 3700 + 3790) / 9
                       Assert.Equal(3722S, m.depths(100 + 100 * 640))   ' four in range: 14890 / 4
                       Assert.Equal(3722S, m.depths(102 + 102 * 640))
                       ' A zero depth outside the patch stays 0 and is not filled from its
                       ' in-range neighbours.
                       Assert.Equal(0S, m.depths(99 + 100 * 640))
                   End Sub)
    End Sub

    <Fact>
    Public Sub Close_StoresTheWindowAndHighlightAndReleasesSensorAndBoard()
        OnUiThread(Sub()
                       Camera(Function(x, y) 0)
                       Dim board = Path.Combine(NewFolder(), "board.txt")
                       ' The four values in the board file add up to the 46 kg read once the board
                       ' is switched on: 10 + 11 + 12 + 13 = 46.
                       File.WriteAllText(board, "10 11 12 13")
                       Environment.SetEnvironmentVariable("WIIMOTE_STANDIN_FILE", board)
                       Dim m = StartMonitor(NewFolder())
                       StartScan(m)
                       m.chkBalanceBoard.Checked = True
                       Assert.Equal(46.0F, WII_JR_bas.ws.BalanceBoardState.WeightKg)
                       Find(Of TrackBar)(m, "trkHighLight").Value = 40
                       m.Bounds = New Rectangle(30, 40, 900, 700)
                       Dim frames = 0
                       ' AllFramesReady events are counted after Close; none arriving in the 300
                       ' ms pump shows that the sensor no longer delivers frames.
                       AddHandler m.nui.AllFramesReady, Sub(sender, e) frames += 1
                       m.Close()
                       Pump(300)
                       Assert.Equal(0, frames)
                       Assert.Equal(0.0F, WII_JR_bas.ws.BalanceBoardState.WeightKg)
                       Assert.Equal("40", ReadIni("Display", "HighLightValue"))
                       ' The window state is stored as 0, Normal, together with the bounds set
                       ' above.
                       Assert.Equal({"0", "30", "40", "900", "700"}, {"WindowState", "Left", "Top", "Width", "Height"}.Select(Function(k) ReadIni("DisplayMonitor", k)))
                   End Sub)
    End Sub

#End Region

    ''' <summary>A depth frame in millimetres, 640x480 row by row, with the spare slot the program keeps.</summary>
    Private Shared Function Depths(ByVal depth As Func(Of Integer, Integer, Integer)) As Short()
        ' Indexes 0 to 307200 give 307201 slots. The loop fills x + y * 640, and the last slot
        ' stays 0.
        Dim frame(307200) As Short
        For y = 0 To 479
            For x = 0 To 639
                frame(x + y * 640) = CShort(depth(x, y))
            Next
        Next
        Return frame
    End Function

    ''' <summary>The displayed pixel as "R G B".</summary>
    Private Shared Function Rgb(ByVal m As frm_Monitor, ByVal x As Integer, ByVal y As Integer) As String
        ' Pixel (x, y) of the shown bitmap is compared directly with frame pixel (x, y), with no
        ' scaling.
        Dim c = DirectCast(m.imgDisplay.Image, Bitmap).GetPixel(x, y)
        Return c.R & " " & c.G & " " & c.B
    End Function

    Private Shared Function Mouse(ByVal x As Integer, ByVal y As Integer) As MouseEventArgs
        Return New MouseEventArgs(MouseButtons.None, 0, x, y, 0)
    End Function

    Private Shared Sub ClickAt(ByVal m As frm_Monitor, ByVal x As Integer, ByVal y As Integer)
        ' OnClick carries no position, so the mouse is first moved to (x, y) for the click handler
        ' to use that last move's point.
        m.imgDisplay_MouseMove(m.imgDisplay, Mouse(x, y))
        Raise(m.imgDisplay, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Drags a marker with the left button until its centre sits over the picture's pixel (x, y): the
    ''' program centres the marker on the mouse, which then rests on the marker's centre.
    ''' </summary>
    Private Shared Sub Drag(ByVal marker As PictureBox, ByVal x As Integer, ByVal y As Integer)
        Dim picture = marker.Parent.Controls("imgDisplay")
        ' Mouse coordinates are relative to the marker: picture pixel x sits at x + picture.Left
        ' in the parent, and subtracting marker.Left gives its place within the marker.
        Raise(marker, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, x + picture.Left - marker.Left, y + picture.Top - marker.Top, 0))
        ' A second move onto the marker's own centre should leave the marker where it is, which
        ' shows it was centred by the first move.
        Raise(marker, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, marker.Width \ 2, marker.Height \ 2, 0))
        Assert.Equal(New Point(x + picture.Left, y + picture.Top), New Point(marker.Left + marker.Width \ 2, marker.Top + marker.Height \ 2))
    End Sub

End Class
