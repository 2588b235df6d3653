' Turns Kinect depth and colour frames into the monitor's display and lets the operator save, load
' and align scans. Nui_AllFrameReady throttles incoming frames, smooths the depth array to the
' current distance window, keeps the latest colour bitmap in LivePicture, then redraws according
' to the integer mode. The image-type buttons set mode and persist it. NotRunningDisplay repeats
' the same mode dispatch when no frames are arriving, such as after a pause or a load. Saving
' writes depths to a .r3d file plus two JPEGs under one base name, and loading reads them back in
' the same order. The balance-board handlers store zero offsets in the INI file, scaled by 100.
Imports Coding4Fun.Kinect.WinForm
Imports System.Threading
Imports Microsoft.Kinect
Imports System.Drawing.Imaging
Imports System.IO
Imports BodyScanK.Renrotor
Imports BodyScanK.INI

Partial Public Class frm_Monitor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a 640×480 overlay: each pixel whose depth lies strictly between MinDistanceThreshold
    ''' and MaxDistanceThreshold takes its colour from LivePicture at a position moved by the X/Y
    ''' slider offsets, and every other pixel is painted near-black red.
    ''' </summary>
    Private Sub createColorPictureSetPixel()
        ' Without a sensor or a first colour frame there is nothing to combine.
        If IsNothing(nui) Then Exit Sub

        If IsNothing(LivePicture) Then Exit Sub
        ' The size is fixed because depths is read with a row stride of 640.
        Dim CombinedPicture As New System.Drawing.Bitmap(640, 480)
        Dim x, y As Integer
        Dim ShiftedX, ShiftedY, DistanceViaDepths As Integer

        For x = 0 To LivePicture.Width - 1
            For y = 0 To LivePicture.Height - 1
                ' The offset may push the sample outside the bitmap, so it is clamped to the edge:
                ' x = 639 with an offset of 5 gives 644, clamped to 639.
                ShiftedX = x + trkXAddValue
                ShiftedY = y + trkYAddValue

                If ShiftedX > LivePicture.Width - 1 Then ShiftedX = LivePicture.Width - 1
                If ShiftedX < 0 Then ShiftedX = 0
                If ShiftedY > LivePicture.Height - 1 Then ShiftedY = LivePicture.Height - 1
                If ShiftedY < 0 Then ShiftedY = 0

                ' The depth is taken at the unshifted pixel while the colour comes from the
                ' shifted one, which is what lines the two cameras up. Pixel (10, 2) reads
                ' depths(1290).
                DistanceViaDepths = depths(x + (y * 640)) * 100
                If DistanceViaDepths < MaxDistanceThreshold * 100 And DistanceViaDepths > MinDistanceThreshold * 100 Then
                    CombinedPicture.SetPixel(x, y, LivePicture.GetPixel(ShiftedX, ShiftedY))
                Else
                    CombinedPicture.SetPixel(x, y, Color.FromArgb(20, 0, 0))
                End If
            Next
        Next

        ' When the full-screen form is open it receives the overlay instead of the main picture
        ' box.
        If frm_Vollbild_IsVisible Then
            frmVollBild.imgDisplay.Image = CombinedPicture
            If frmVollBild.PictureMulti Then
                frmVollBild.imgReal.Image = LivePicture
            End If
        Else
            imgDisplay.Image = CombinedPicture
        End If
    End Sub
    Private Sub createColorPicture()
    End Sub
    ''' <summary>
    ''' Keeps the slider offset used by createColorPictureSetPixel, persists it, and mirrors it into
    ''' SetPoint.YDifference, which imgDisplay_Click also writes.
    ''' </summary>
    Private Sub trkYAdd_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trkYAdd.ValueChanged
        trkYAddValue = trkYAdd.Value

        INI_Write_String("Display", "AddPixY", trkYAddValue.ToString)

        SetPoint.YDifference = trkYAddValue

    End Sub
    ''' <summary>
    ''' Same as trkYAdd_ValueChanged for the horizontal offset.
    ''' </summary>
    Private Sub trkXAdd_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trkXAdd.ValueChanged
        trkXAddValue = trkXAdd.Value

        INI_Write_String("Display", "AddPicX", trkXAddValue.ToString)

        SetPoint.XDifference = trkXAddValue
    End Sub
    ''' <summary>
    ''' Preset 1 hides the manual sliders and loads its bounds from the INI file times ten, so the
    ''' default 75 becomes 750, before SetMinMaxDistance applies them.
    ''' </summary>
    Private Sub btnSetDistance1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSetDistance1.CheckedChanged
        INI_Write_String("Distance", "DistanceDefault", "1")
        trkMinDistance.Visible = False
        trkMaxDistance.Visible = False

        CurrentDistanceMin = INI_Read_Integer("Distance", "DistanceLowSet1", 75) * 10
        CurrentDistanceMax = INI_Read_Integer("Distance", "DistanceHighSet1", 100) * 10

        SetMinMaxDistance()
    End Sub
    ''' <summary>
    ''' Preset 2 works like preset 1, with a default upper bound of 150, which becomes 1500.
    ''' </summary>
    Private Sub btnSetDistance2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSetDistance2.CheckedChanged
        INI_Write_String("Distance", "DistanceDefault", "2")
        trkMinDistance.Visible = False
        trkMaxDistance.Visible = False

        CurrentDistanceMin = INI_Read_Integer("Distance", "DistanceLowSet2", 75) * 10
        CurrentDistanceMax = INI_Read_Integer("Distance", "DistanceHighSet2", 150) * 10

        SetMinMaxDistance()
    End Sub
    ''' <summary>
    ''' The user setting shows the sliders and reads its bounds unscaled, unlike the presets. Any
    ''' stored lower bound below 600 is raised to 600, so 450 becomes 600. The upper bound has no
    ''' floor.
    ''' </summary>
    Private Sub btnSetDistanceUser_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSetDistanceUser.CheckedChanged
        INI_Write_String("Distance", "DistanceDefault", "3")
        trkMinDistance.Visible = True
        trkMaxDistance.Visible = True

        If INI_Read_Integer("Distance", "DistanceLowUser", 600) < 600 Then
            CurrentDistanceMin = 600
        Else
            CurrentDistanceMin = INI_Read_Integer("Distance", "DistanceLowUser", 600)
        End If

        CurrentDistanceMax = INI_Read_Integer("Distance", "DistanceHighUser", 1000)

        SetMinMaxDistance()
    End Sub
    Private Sub btn_Combine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Combine.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        frm_Combine.Show()
    End Sub
    ''' <summary>
    ''' Hands the video slider, running state and current image to the full-screen form. ShowDialog
    ''' blocks here until that form closes.
    ''' </summary>
    Private Sub btnVollbild_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVollbild.Click
        If grpVideo.Visible = True Then
            frmVollBild.grpVideo.Visible = True
            frmVollBild.sbVideo.Minimum = sbVideo.Minimum
            frmVollBild.sbVideo.Maximum = sbVideo.Maximum
            ' The full-screen slider runs the other way. With a range of 1 to 100 and a value of
            ' 30, it shows 71.
            frmVollBild.sbVideo.Value = sbVideo.Maximum + sbVideo.Minimum - sbVideo.Value
        Else
            frmVollBild.grpVideo.Visible = False
        End If

        frmVollBild.isRunning = isRunning

        frmVollBild.imgDisplay.Image = imgDisplay.Image

        frmVollBild.ShowDialog()
    End Sub
    Private Sub btnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoad.Click


        Dim RecordsetName As String
        ' Pausing first, as btnSave_Click does, keeps new frames from replacing the loaded scan.
        btnPause_Click(sender, e)

        ' A measurement load builds the base name from the path label and recordset number, with
        ' no dialog.
        If load_measurement = True Then
            RecordsetName = Trim(lblPath.Text) & "1_" & Trim(lblRecordsetNumber.Text) & "_P"
        Else
            Dim ofd As New OpenFileDialog
            ofd.InitialDirectory = INI_Read_String("Settings", "ExportPath", "")
            ofd.Filter = "Renrotor 3d (*.r3d)|*.r3d|All files (*.*)|*.*"
            ofd.FilterIndex = 1

            If ofd.ShowDialog = DialogResult.Cancel Then
                Exit Sub
            End If

            RecordsetName = ofd.FileName
            If Not System.IO.File.Exists(RecordsetName) Then
                Exit Sub
            End If

            ' Drops the last four characters, so "scan.r3d" becomes "scan", the base to which
            ' ".r3d", "1.jpg" and "2.jpg" are appended.
            RecordsetName = RecordsetName.Substring(0, Len(RecordsetName) - 4)

        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor


        ' The loaded depth array replaces the live one, so every later display mode works on the
        ' stored scan.
        depths = CompareLoad(RecordsetName & ".r3d", 100, pbStatus)

        ' Setting a TrackBar value outside its Minimum..Maximum throws, so the catch leaves that
        ' slider unchanged for an out-of-range stored bound.
        Try
            trkMinDistance.Value = ExportMinZ
            trkMaxDistance.Value = ExportMaxZ
        Catch ex As Exception

        End Try

        Try

            ' Photo 1 is the raw colour picture and photo 2 is the processed display, matching the
            ' order btnSave_Click writes them.
            ' A 32-bit copy: Mono's libgdiplus shows no 24-bit bitmap in a picture box.
            LivePicture = New Bitmap(System.Drawing.Image.FromFile(RecordsetName & "1.jpg"))


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Try
            ' Each photo has its own Try, so a missing first JPEG still lets the second load.
            imgDisplay.Image = New Bitmap(System.Drawing.Image.FromFile(RecordsetName & "2.jpg"))
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        btnRecord.Enabled = True
        btnSave.Enabled = True

        ' While paused no frame handler redraws, so the display is rebuilt here. For modes 0 to 3
        ' that shows LivePicture and may replace the photo just put into imgDisplay.
        If isRunning = False Then
            NotRunningDisplay()
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
    ''' <summary>
    ''' Pauses, asks for a folder (the stored export path if it exists, else the startup folder) and
    ''' a file name, then writes the three files under one base name. Cancel or a blank name writes
    ''' nothing, but the chosen folder is stored first.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim RecordsetName As String
        btnPause_Click(sender, e)


        Dim fdb As New FolderBrowserDialog()
        fdb.ShowNewFolderButton = True

        If Directory.Exists(INI_Read_String("Settings", "ExportPath", "")) Then
            fdb.SelectedPath = INI_Read_String("Settings", "ExportPath", "")
        Else
            fdb.SelectedPath = Application.StartupPath
        End If

        If fdb.ShowDialog = DialogResult.Cancel Then Exit Sub

        INI_Write_String("Settings", "ExportPath", fdb.SelectedPath)

        RecordsetName = InputBox("Please input Filename", "Renrotor")

        If Trim(RecordsetName) = "" Then
            Exit Sub
        End If

        ' A root such as "C:\" already ends in the separator, so adding another would give
        ' "C:\\name". The separator is the system's, because Image.Save below gets the path as
        ' it stands (under Mono a "\" would become part of the file name).
        If fdb.SelectedPath.Substring(Len(fdb.SelectedPath) - 1) = Path.DirectorySeparatorChar Then
            RecordsetName = fdb.SelectedPath & RecordsetName
        Else
            RecordsetName = fdb.SelectedPath & Path.DirectorySeparatorChar & RecordsetName
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Both bounds are scaled by ten again for the file, so an upper bound of 1000 is passed as
        ' 10000.
        CompareSave(depths, CurrentDistanceMin * 10, CurrentDistanceMax * 10, RecordsetName & ".r3d", pbStatus)

        Try
            ' Each image is saved in its own Try, so a failure on one still lets the other be
            ' written.
            LivePicture.Save(RecordsetName & "1.jpg", Imaging.ImageFormat.Jpeg)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Try
            imgDisplay.Image.Save(RecordsetName & "2.jpg", Imaging.ImageFormat.Jpeg)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Redraws from the stored depths and LivePicture when no frames arrive, using the same mode
    ''' dispatch as Nui_AllFrameReady, so the two lists must be changed together.
    ''' </summary>
    Private Sub NotRunningDisplay()

        ' The image-type handlers set this group's visibility after calling here, so their choice
        ' wins.
        grpPictureMove.Visible = False

        ' The line is drawn before the bitmap is handed to the picture boxes.
        If chkLINE.Checked Then
            PictureDrawLine(LivePicture)
        End If

        If frmVollBild.Visible = False Then
            If mode = 0 Then imgDisplay.Image = LivePicture
            If mode = 1 Then imgDisplay.Image = LivePicture
            If mode = 2 Then imgDisplay.Image = LivePicture
            If mode = 3 Then imgDisplay.Image = LivePicture
        End If

        If chkLivePicture.Checked Then picLivePicture.Image = LivePicture


        ' Modes 4 to 9 match the depth branch of Nui_AllFrameReady one for one.
        If mode = 4 Then LayerDisplay(False, 0)
        If mode = 5 Then LayerDisplay(True, 0)
        If mode = 6 Then LayerDisplay(False, 1)
        If mode = 7 Then LayerDisplay(True, 1)
        If mode = 8 Then createColorPictureSetPixel()
        If mode = 9 Then LayerDisplay(True, 2)

        If mode = 10 Then
            If isRunning Then

            End If
        End If


    End Sub


    ''' <summary>
    ''' Highlights the matching label in red while the pointer rests on the picture. MouseLeave
    ''' restores the group's back colour.
    ''' </summary>
    Private Sub picLeftUp_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles picLeftUp.MouseHover
        lblLeftUp.BackColor = Color.Red

    End Sub
    Private Sub picLeftUp_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picLeftUp.MouseLeave
        lblLeftUp.BackColor = grpMeasure.BackColor
    End Sub
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        MesspunktePositionieren()

    End Sub
    ''' <summary>
    ''' Each image-type button sets mode, stores it under Display/Display, redraws if paused, and
    ''' shows the picture-move sliders only in mode 8, the overlay mode.
    ''' </summary>
    Public Sub btnImageType1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImageType1.Click
        mode = 0
        INI_Write_String("Display", "Display", mode.ToString)

        If isRunning = False Then NotRunningDisplay()

        If mode = 8 Then
            grpPictureMove.Visible = True
        Else
            grpPictureMove.Visible = False
        End If


    End Sub
    ''' <summary>
    ''' Same pattern with mode 5: LayerDisplay(True, 0).
    ''' </summary>
    Public Sub btnImageType2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImageType2.Click
        mode = 5
        INI_Write_String("Display", "Display", mode.ToString)

        If isRunning = False Then NotRunningDisplay()

        If mode = 8 Then
            grpPictureMove.Visible = True
        Else
            grpPictureMove.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Same pattern with mode 7: LayerDisplay(True, 1).
    ''' </summary>
    Public Sub btnImageType3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImageType3.Click
        mode = 7
        INI_Write_String("Display", "Display", mode.ToString)

        If isRunning = False Then NotRunningDisplay()

        If mode = 8 Then
            grpPictureMove.Visible = True
        Else
            grpPictureMove.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Same pattern with mode 9: LayerDisplay(True, 2).
    ''' </summary>
    Public Sub btnImageType4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImageType4.Click
        mode = 9
        INI_Write_String("Display", "Display", mode.ToString)

        If isRunning = False Then NotRunningDisplay()

        If mode = 8 Then
            grpPictureMove.Visible = True
        Else
            grpPictureMove.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Same pattern with mode 8, so the picture-move sliders always appear.
    ''' </summary>
    Public Sub btnImageType5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImageType5.Click
        mode = 8
        INI_Write_String("Display", "Display", mode.ToString)

        If isRunning = False Then NotRunningDisplay()

        If mode = 8 Then
            grpPictureMove.Visible = True
        Else
            grpPictureMove.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' The slider holds ten times the shown value, so 1234 is offered as 123, and an entry of 150
    ''' sets 1500.
    ''' </summary>
    Private Sub lblMaxDistance_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMaxDistance.DoubleClick
        Dim NewValue As String

        NewValue = InputBox("Distance Max", "Renrotor", Int(trkMaxDistance.Value / 10))

        ' After scaling by 10, an entry outside the slider's Minimum..Maximum is ignored.
        If IsNumeric(NewValue) AndAlso NewValue * 10 >= trkMaxDistance.Minimum AndAlso NewValue * 10 <= trkMaxDistance.Maximum Then
            trkMaxDistance.Value = NewValue * 10
        End If

    End Sub
    ''' <summary>
    ''' Same as lblMaxDistance_DoubleClick for the lower slider.
    ''' </summary>
    Private Sub lblMinDistance_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMinDistance.DoubleClick
        Dim NewValue As String

        NewValue = InputBox("Distance Min", "Renrotor", Int(trkMinDistance.Value / 10))

        If IsNumeric(NewValue) AndAlso NewValue * 10 >= trkMinDistance.Minimum AndAlso NewValue * 10 <= trkMinDistance.Maximum Then
            trkMinDistance.Value = NewValue * 10
        End If

    End Sub
    Private Sub imgDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles imgDisplay.Click
        ' In mode 0 the click marks a point in the colour picture; in any other mode it marks the
        ' matching point in the depth view.
        If mode = 0 Then
            SetPoint.XPicture = XPos
            SetPoint.YPicture = YPos
        Else
            SetPoint.XDepths = XPos
            SetPoint.YDepths = YPos
        End If

        ' A coordinate of 0 counts as unset, so the offsets are computed only once both points are
        ' marked. Picture (320, 240) and depth (310, 250) give X 10 and Y −10, and set-point mode
        ' is switched off.
        If SetPoint.XPicture > 0 And SetPoint.YPicture > 0 And SetPoint.XDepths > 0 And SetPoint.YDepths > 0 Then
            SetPoint.XDifference = SetPoint.XPicture - SetPoint.XDepths
            SetPoint.YDifference = SetPoint.YPicture - SetPoint.YDepths
            chkSetPoint.Checked = False
        End If

    End Sub

    Private Sub picRightUp_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles picRightUp.MouseHover
        lblRightUp.BackColor = Color.Red
    End Sub
    Private Sub picRightUp_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picRightUp.MouseLeave
        lblRightUp.BackColor = grpMeasure.BackColor
    End Sub
    Private Sub picLeftDown_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles picLeftDown.MouseHover
        lblLeftDown.BackColor = Color.Red

    End Sub
    Private Sub picLeftDown_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picLeftDown.MouseLeave
        lblLeftDown.BackColor = grpMeasure.BackColor

    End Sub
    Private Sub picRightDown_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picRightDown.MouseLeave
        lblRightDown.BackColor = grpMeasure.BackColor

    End Sub

    ''' <summary>
    ''' Smooths the depth array currently held, live or loaded.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Smooth_Depth(depths)
    End Sub

    '*****************************************   BEGIN KINECT   *****************************************

    Private FrameEventCount, DepthFrameCount, CombineFrameCount As Integer
    Private Sub nui_VideoFrameReady(ByVal sender As Object, ByVal e As Microsoft.Kinect.ColorImageFrameReadyEventArgs)
    End Sub
    Private Sub nui_DepthFrameReady(ByVal sender As Object, ByVal e As Microsoft.Kinect.DepthImageFrameReadyEventArgs)


    End Sub

    ''' <summary>
    ''' Runs once per combined sensor event, but works only on every SpeedLoop_FrameReady-th call:
    ''' with 3, calls 3, 6 and 9 are processed. The counter advances even while paused. Each
    ''' SpeedLoop value must be nonzero, since Mod by zero throws.
    ''' </summary>
    Private Sub Nui_AllFrameReady(ByVal sender As Object, ByVal e As Microsoft.Kinect.AllFramesReadyEventArgs)

        FrameEventCount += 1
        If FrameEventCount Mod SpeedLoop_FrameReady <> 0 Then Exit Sub

        If isRunning = False Then Exit Sub

        ' Each frame is opened once and disposed once read, so the sensor gets its buffer back.
        Dim DepthFrame As DepthImageFrame = e.OpenDepthImageFrame()
        If DepthFrame IsNot Nothing Then

            depths = DepthFrame.ToDepthArray()
            DepthFrame.Dispose()

            ' Mirroring and flipping are applied to depths here and to LivePicture below, so both
            ' stay aligned for the overlay.
            If Mirror Then Mirror_Array(depths)
            If Flip Then Flip_Array(depths)

            ' Smoothing uses the current distance window, so the layer views see only smoothed
            ' data.
            Smooth_Array(depths, CurrentDistanceMin, CurrentDistanceMax)

            DepthFrameCount = DepthFrameCount + 1
            ' Only every SpeedLoop_Depths-th depth frame is drawn. While frm_Combine is open,
            ' layer drawing stops and that form refreshes on every SpeedLoop_Combine-th of those
            ' frames instead.
            If DepthFrameCount Mod SpeedLoop_Depths = 0 Then
                If frm_Combine.Visible = False Then
                    '-- Layer bearbeiten
                    If mode = 4 Then LayerDisplay(False, 0)
                    If mode = 5 Then LayerDisplay(True, 0)
                    If mode = 6 Then LayerDisplay(False, 1)
                    If mode = 7 Then LayerDisplay(True, 1)
                    If mode = 8 Then createColorPictureSetPixel()
                    If mode = 9 Then LayerDisplay(True, 2)
                End If

                If frm_Combine.Visible Then
                    CombineFrameCount = CombineFrameCount + 1
                    If CombineFrameCount Mod SpeedLoop_Combine = 0 Then
                        frm_Combine.frm_Combine_Aufrufen()
                    End If
                End If
            End If

        End If

        '-- Verarbeitung Farbbild

        Dim ColorFrame As ColorImageFrame = e.OpenColorImageFrame()
        If ColorFrame IsNot Nothing Then
            Try
                ' If conversion fails, LivePicture keeps the previous frame.
                LivePicture = ColorFrame.ToBitmap()
            Catch ex As Exception

            End Try
            ColorFrame.Dispose()

            If Mirror Then LivePicture.RotateFlip(RotateFlipType.RotateNoneFlipX)
            ' Rotate180FlipX has the same effect as RotateNoneFlipY, a vertical flip.
            If Flip Then LivePicture.RotateFlip(RotateFlipType.Rotate180FlipX)

            If chkLivePicture.Checked Then picLivePicture.Image = LivePicture

            ' Only mode 0 shows the colour frame directly. Every other mode is drawn from the
            ' depth branch above.
            If mode = 0 Then
                If chkLINE.Checked Then
                    PictureDrawLine(LivePicture)
                End If

                If frm_Combine.Visible = False Then
                    If frm_Vollbild_IsVisible Then
                        frmVollBild.imgDisplay.Image = LivePicture
                        frmVollBild.imgDisplay.Invalidate()
                        If frmVollBild.PictureMulti Then
                            frmVollBild.imgReal.Image = LivePicture
                        End If
                    Else
                        imgDisplay.Image = LivePicture
                        imgDisplay.Invalidate()
                    End If
                End If
            End If
        End If
    End Sub

    '****************************** END KINECT***************************

    Private Sub nui_SkeletonFrameReady(ByVal sender As Object, ByVal e As Microsoft.Kinect.SkeletonFrameReadyEventArgs)
    End Sub

    ' ********************* Begin Balance Board ********************
    Private Sub chkBalanceBoard_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBalanceBoard.CheckedChanged
        ' Turning the board on clears the live-picture and measurement options and places the
        ' board tab where the measure group sits.
        If chkBalanceBoard.Checked = True Then
            If chkLivePicture.Checked = True Then
                chkLivePicture.Checked = False
            End If

            If chkMeasurement.Checked = True Then
                chkMeasurement.Checked = False
            End If

            BBConnected = Connection()

            TabBalanceBoard.Left = grpMeasure.Left
            TabBalanceBoard.Top = grpMeasure.Top
            TabBalanceBoard.Visible = True

            Timer.Enabled = True
        Else
            TabBalanceBoard.Visible = False
            ' The timer is stopped only if measurement is off, since that option also needs it.
            If chkMeasurement.Checked = False Then
                Timer.Enabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Takes the current per-corner readings and total weight as zero offsets and stores each times
    ''' 100. Str always uses "." and prefixes a space, so 1.5 kg is written as " 150".
    ''' </summary>
    Private Sub Set0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Set0.Click
        TL0 = CSng(ws.BalanceBoardState.SensorValuesKg.TopLeft.ToString)               ' aktuellen Kraftwert übernehmen
        TR0 = CSng(ws.BalanceBoardState.SensorValuesKg.TopRight.ToString)              ' aktuellen Kraftwert übernehmen
        BL0 = CSng(ws.BalanceBoardState.SensorValuesKg.BottomLeft.ToString)            ' aktuellen Kraftwert übernehmen
        BR0 = CSng(ws.BalanceBoardState.SensorValuesKg.BottomRight.ToString)           ' aktuellen Kraftwert übernehmen

        ' ----------------------------------------------------------- TOTAL Kraft übernehmen
        TT0 = ws.BalanceBoardState.WeightKg

        INI_Write_String("BalanceBoard", "CalibrationTL0", Str(TL0 * 100))
        INI_Write_String("BalanceBoard", "CalibrationTR0", Str(TR0 * 100))
        INI_Write_String("BalanceBoard", "CalibrationBL0", Str(BL0 * 100))
        INI_Write_String("BalanceBoard", "CalibrationBR0", Str(BR0 * 100))
        INI_Write_String("BalanceBoard", "CalibrationTT0", Str(TT0 * 100))


    End Sub

    ' ********************* COG *********************

    Private Sub Depths_Array_Anlegen()
        ' ReDim takes the upper bound, so the array has 307,201 entries, indices 0 through
        ' 640×480.
        ReDim depths(307200)
    End Sub

    ''' <summary>
    ''' Copies the frame's raw pixels and shifts each right by 3, dropping the Kinect player-index
    ''' bits: raw 8003 becomes 1000. No frame gives Nothing.
    ''' </summary>
    Private Function GenerateDepths(depthFrame As DepthImageFrame) As Short()
        If depthFrame Is Nothing Then
            Return Nothing
        End If

        Dim rawDepths = New Short(depthFrame.PixelDataLength - 1) {}
        depthFrame.CopyPixelDataTo(rawDepths)

        ' hold array of distances
        Dim depthsArray = New Short(depthFrame.Height * depthFrame.Width) {}

        Dim index = 0
        Dim i = 0

        ' The loop stops at whichever array runs out first.
        While i < rawDepths.Length AndAlso index < depthsArray.Length
            index += 1

            ' extract distance
            Dim distance = CInt(rawDepths(i)) >> 3

            depthsArray(index) = CShort(distance)

            i += 1
        End While
        Return depthsArray
    End Function
    Private Sub picCOG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picCOG.Click
    End Sub

    Private Sub picCOG_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picCOG.Paint
    End Sub
    ''' <summary>
    ''' Clears every offset and stores " 0" for each, which is what Str gives for zero.
    ''' </summary>
    Private Sub Set0_Reset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Set0_Reset.Click
        TL0 = 0
        TR0 = 0
        BL0 = 0
        BR0 = 0
        TT0 = 0

        INI_Write_String("BalanceBoard", "CalibrationTL0", Str(TL0 * 100))
        INI_Write_String("BalanceBoard", "CalibrationTR0", Str(TR0 * 100))
        INI_Write_String("BalanceBoard", "CalibrationBL0", Str(BL0 * 100))
        INI_Write_String("BalanceBoard", "CalibrationBR0", Str(BR0 * 100))
        INI_Write_String("BalanceBoard", "CalibrationTT0", Str(TT0 * 100))

    End Sub
    ' ********************* End Balance Board ********************

    Private Sub btnVideo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVideo.Click
        ' Pauses only when pausing is possible, then places the video controls under the depth
        ' label.
        If btnPause.Enabled = True Then btnPause_Click(sender, e)

        grpVideo.Left = lblDepth.Left
        grpVideo.Top = lblDepth.Top + lblDepth.Height
        grpVideo.Visible = True
    End Sub

    Private Sub btnLive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLive.Click

        grpVideo.Visible = False

    End Sub

End Class
