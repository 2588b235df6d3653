Imports Microsoft.Kinect
Imports System.IO
Imports BodyScanK.INI
Imports BodyScanK.Renrotor

Partial Public Class frm_Monitor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' AustauschDatei_Laden runs first because it sets Hardlock.Licence.SoftwareKey, SoftwareType
    ''' and load_measurement, which the licence checks here and the branch at the end of Load all
    ''' read. The controls and fields are then restored from the INI file before that final branch
    ''' acts on them.
    ''' </summary>
    Private Sub frm_Monitor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = Me.Text & " Version: " & My.Application.Info.Version.Major.ToString & "." & My.Application.Info.Version.Minor.ToString & "." & My.Application.Info.Version.MinorRevision

        AustauschDatei_Laden()

        ' When SoftwareKey is True, the licence type is set directly and the hardware lock is not
        ' read. Otherwise a False result from HL_Auslesen ends the whole application with End.
        If Hardlock.Licence.SoftwareKey Then
            Hardlock.Licence.SoftwareType = 1
            Hardlock.Licence.BodyScan = 3
        Else
            If True Then
                If Hardlock.HL_Auslesen() = False Then
                    End
                End If
            End If
        End If

        If True Then
            ' Check_Licence runs on both paths. A False result ends the process before any INI
            ' setting or control is touched.
            If Hardlock.Check_Licence() = False Then
                End
            End If
        End If

        check_command_line()

        ' The basic group is moved onto the combo box's position, so whichever one ExpertDisplay
        ' shows sits in the same place. btnSettings_Click repeats the same visibility switch after
        ' the settings dialog closes.
        grpBasicImageType.Left = cmbImageType.Left
        grpBasicImageType.Top = cmbImageType.Top

        If INI_Read_Boolean("Settings", "ExpertDisplay", False) Then
            cmbImageType.Visible = True
            grpBasicImageType.Visible = False
        Else
            cmbImageType.Visible = False
            grpBasicImageType.Visible = True
        End If

        If INI_Read_Boolean("Combine", "UseCombine", False) Then
            btn_Combine.Visible = True
            btnSaveCombine.Visible = True
        Else
            btn_Combine.Visible = False
            btnSaveCombine.Visible = False
        End If

        ' A blank or whitespace-only viewer path is replaced by a temp folder beside the
        ' executable. btnRecord_Click still falls back to the startup path if that folder does not
        ' exist.
        If Trim(INI_Read_String("PLYSettings", "PLYViewerPath", "")) = "" Then
            INI_Write_String("PLYSettings", "PLYViewerPath", Path.GetDirectoryName(Application.ExecutablePath) & "\temp")
        End If

        UseSmoothing = INI_Read_Boolean("Settings", "UseSmoothing", False)

        LoopCount = INI_Read_Integer("Settings", "SmoothCount", 4)
        Mirror = INI_Read_Boolean("Settings", "DisplayMirror", True)
        Flip = INI_Read_Boolean("Settings", "DisplayFlip", False)

        SpeedLoop_FrameReady = INI_Read_Integer("SpeedLoop", "FrameReady", 4)
        SpeedLoop_Depths = INI_Read_Integer("SpeedLoop", "Depths", 2)
        SpeedLoop_Combine = INI_Read_Integer("SpeedLoop", "Combine", 3)

        UseBalanceBoard = INI_Read_Boolean("BalanceBoard", "UseBalanceBoard", False)
        chkBalanceBoard.Visible = UseBalanceBoard
        ' Calibration values are stored as integers in hundredths, and "/" returns a Double, so
        ' 1234 in the INI file gives 12.34.
        TL0 = INI_Read_Integer("BalanceBoard", "CalibrationTL0", 0) / 100
        TR0 = INI_Read_Integer("BalanceBoard", "CalibrationTR0", 0) / 100
        BL0 = INI_Read_Integer("BalanceBoard", "CalibrationBL0", 0) / 100
        BR0 = INI_Read_Integer("BalanceBoard", "CalibrationBR0", 0) / 100
        TT0 = INI_Read_Integer("BalanceBoard", "CalibrationTT0", 0) / 100

        ' Setting Value raises ValueChanged, which keeps the two sliders apart and updates
        ' CurrentDistanceMin and CurrentDistanceMax. That handler writes back to the INI file only
        ' when the form is visible, so restoring here does not overwrite the stored value.
        trkMaxDistance.Value = INI_Read_Integer("Distance", "DistanceHighUser", 1000)
        ' A stored minimum below 600 is raised to 600, so 450 becomes 600. InitScanner applies the
        ' same floor to MinDistanceThreshold.
        If INI_Read_Integer("Distance", "DistanceLowUser", 600) < 600 Then
            trkMinDistance.Value = 600
        Else
            trkMinDistance.Value = INI_Read_Integer("Distance", "DistanceLowUser", 600)
        End If

        trkPosition.Value = INI_Read_Integer("Settings", "MotorPos", 0)

        ' Any value other than 1, 2 or 3 leaves every distance button in its designed state.
        Select Case INI_Read_Integer("Distance", "DistanceDefault", 0)
            Case 1
                btnSetDistance1.Checked = True
            Case 2
                btnSetDistance2.Checked = True
            Case 3
                btnSetDistanceUser.Checked = True
        End Select

        ' Setting SelectedIndex raises SelectedIndexChanged, which copies the index into mode,
        ' writes it back to the INI file and shows or hides grpPictureMove.
        cmbImageType.SelectedIndex = INI_Read_Integer("Display", "Display", 7)
        trkXAdd.Value = INI_Read_Integer("Display", "AddPicX", 0)
        trkYAdd.Value = INI_Read_Integer("Display", "AddPixY", 0)

        ' The display matches the 640x480 depth frame, so imgDisplay_MouseMove can use mouse
        ' coordinates directly as depth pixel coordinates.
        imgDisplay.Width = 640
        imgDisplay.Height = 480
        MesspunktePositionieren()

        grpLogo.Left = grpMeasure.Left
        grpLogo.Top = grpMeasure.Top

        chkLINE.Checked = INI_Read_Boolean("Display", "LineDisplay", False)

        trkHighLight.Value = INI_Read_Integer("Display", "HighLightValue", 0)
        txtHighLight.Text = trkHighLight.Value.ToString & " mm"

        lblDepth.Text = ""
        lblFrame.Text = ""

        grpMain.Width = 980

        Me.Left = INI_Read_Integer("DisplayMonitor", "Left", 10)
        Me.Top = INI_Read_Integer("DisplayMonitor", "Top", 10)
        Me.Width = INI_Read_Integer("DisplayMonitor", "Width", 1000)
        Me.Height = INI_Read_Integer("DisplayMonitor", "Height", 660)

        ' Only the stored value 2, which is Maximized, is acted on. Any other value keeps the
        ' bounds restored above.
        If INI_Read_Integer("DisplayMonitor", "WindowState", 0) = 2 Then Me.WindowState = FormWindowState.Maximized

        ' When load_measurement is set, the saved measurement is loaded and neither the automatic
        ' start nor the full-screen view runs.
        If load_measurement Then
            btnLoad_Click(sender, e)
        Else
            If INI_Read_Boolean("Settings", "AutoMeasureStart", False) Then
                btnStart_Click(sender, e)
            End If
            If diet_insoles Then
                btnVollbild_Click(sender, e)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Takes the first sensor in KinectSensors, enables its colour and depth streams, and copies
    ''' the distance limits and the motor angle from the INI file. Any exception in these steps
    ''' shows two messages and returns False.
    ''' </summary>
    Private Function InitScanner() As Boolean

        Try

            nui = KinectSensor.KinectSensors(0)

            ' SpeedUp selects RGB colour at 30 fps instead of YUV at 15 fps. Depth is 640x480 at
            ' 30 fps in both cases.
            If INI_Read_Boolean("Settings", "SpeedUp", False) Then
                nui.ColorStream.Enable(ColorImageFormat.RgbResolution640x480Fps30)
                nui.DepthStream.Enable(DepthImageFormat.Resolution640x480Fps30)
            Else
                nui.ColorStream.Enable(ColorImageFormat.YuvResolution640x480Fps15)
                nui.DepthStream.Enable(DepthImageFormat.Resolution640x480Fps30)
            End If

            If INI_Read_Boolean("Settings", "NearMode", True) Then
                nui.DepthStream.Range = DepthRange.Near
            Else
                nui.DepthStream.Range = DepthRange.Default
            End If

            ' This is the same 600 mm floor that Load applies to trkMinDistance.
            If INI_Read_Integer("Distance", "DistanceLowUser", 600) < 600 Then
                MinDistanceThreshold = 600
            Else
                MinDistanceThreshold = INI_Read_Integer("Distance", "DistanceLowUser", 600)
            End If

            MaxDistanceThreshold = INI_Read_Integer("Distance", "DistanceHighUser", 1000)

            SetPosition = INI_Read_Integer("Settings", "MotorPos", 0)

            ' An elevation failure is swallowed, so a motor problem alone does not make
            ' InitScanner return False.
            Try
                nui.ElevationAngle = SetPosition
            Catch

            End Try

            Return True
        Catch ex As Exception
            MsgBox(ex.Message)

            Dim meldungstext As String

            meldungstext = "There is an Error during connection to the 3D-Device" & vbCrLf
            meldungstext = meldungstext & "Please connect the Scanner and restart measurementsoftware"

            MsgBox(meldungstext, MsgBoxStyle.Critical, "Renrotor")

            Return False
        End Try

    End Function

    ''' <summary>
    ''' The Static FirstTime keeps its value between clicks, so the sensor is set up only once and
    ''' later clicks only reattach the handlers and restart it.
    ''' </summary>
    Public Sub btnStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStart.Click

        btnStart.Enabled = False

        ' After a loaded measurement, the label gets the next free number for lblPath's folder.
        ' The flag is then cleared so later starts keep that number.
        If load_measurement Then
            lblRecordsetNumber.Text = Finde_Naechste_Nummer(lblPath.Text)
            load_measurement = False
        End If

        Static FirstTime As Boolean = True

        If FirstTime Then
            ' FirstTime stays True on failure, so the next click retries InitScanner.
            If Not InitScanner() Then
                ' Start stays usable, so the user can try again once the scanner is connected.
                btnStart.Enabled = True
                Return
            End If
            FirstTime = False
            StartHandler()
        Else
            StartHandler()
        End If

        btnRecord.Enabled = True
        btnPause.Enabled = True
        btnStart.Enabled = False
        btnSave.Enabled = True

        isRunning = True

    End Sub

    Public Sub btnPause_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPause.Click

        ' StopHandler removes the four handlers that StartHandler adds, so each Pause and Start
        ' pair leaves exactly one set attached.
        StopHandler()
        btnPause.Enabled = False
        btnStart.Enabled = True
        isRunning = False

    End Sub

    ''' <summary>
    ''' This is called only after InitScanner has assigned nui. The handlers are attached before
    ''' Start, so every frame event the sensor raises after starting reaches them.
    ''' </summary>
    Private Sub StartHandler()

        AddHandler nui.ColorFrameReady, AddressOf nui_VideoFrameReady
        AddHandler nui.DepthFrameReady, AddressOf nui_DepthFrameReady
        AddHandler nui.SkeletonFrameReady, AddressOf nui_SkeletonFrameReady
        AddHandler nui.AllFramesReady, AddressOf Nui_AllFrameReady
        nui.Start()

    End Sub

    Private Sub StopHandler()

        ' All steps share one Try, so an exception in any of them silently skips the remaining
        ' steps, for example when nui was never assigned.
        Try
            RemoveHandler nui.ColorFrameReady, AddressOf nui_VideoFrameReady
            RemoveHandler nui.DepthFrameReady, AddressOf nui_DepthFrameReady
            RemoveHandler nui.SkeletonFrameReady, AddressOf nui_SkeletonFrameReady
            RemoveHandler nui.AllFramesReady, AddressOf Nui_AllFrameReady
            nui.Stop()
            nui.AudioSource.Stop()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub imgDisplay_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles imgDisplay.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' The right-click position is stored relative to the image centre, so a click at (400,
            ' 300) on the 640x480 display gives (80, 60).
            PictureDrawLineCenterX = e.X - (imgDisplay.Width / 2)
            PictureDrawLineCenterY = e.Y - (imgDisplay.Height / 2)
        End If

    End Sub

    Private Sub imgDisplay_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles imgDisplay.MouseEnter

    End Sub

    Public Sub imgDisplay_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles imgDisplay.MouseMove

        Dim DepthPoint As Point = e.Location
        XPos = e.X
        YPos = e.Y

        ' Nothing is computed until a depth frame exists, although XPos and YPos are already
        ' updated above.
        If depths Is Nothing Then
            Exit Sub
        End If

        ' In mode 0, while no set point is being picked, the pointer is shifted by the stored
        ' SetPoint differences before the depth lookup.
        If Not chkSetPoint.Checked And mode = 0 Then

            DepthPoint.X = DepthPoint.X - SetPoint.XDifference
            DepthPoint.Y = DepthPoint.Y - SetPoint.YDifference

            XPos = DepthPoint.X
            YPos = DepthPoint.Y
        End If

        ' Clamping keeps the index below within the 0 to 307199 range of a 640x480 array. XPos and
        ' YPos get the same limits.
        If DepthPoint.X > 639 Then DepthPoint.X = 639
        If DepthPoint.Y > 479 Then DepthPoint.Y = 479
        If DepthPoint.X < 0 Then DepthPoint.X = 0
        If DepthPoint.Y < 0 Then DepthPoint.Y = 0

        If XPos > 639 Then XPos = 639
        If YPos > 479 Then YPos = 479
        If XPos < 0 Then XPos = 0
        If YPos < 0 Then YPos = 0

        Try
            Dim index As Integer
            Dim depth As Double

            ' Pixels are stored row by row, so (10, 2) is at index 10 + 2 * 640 = 1290.
            index = DepthPoint.X + (DepthPoint.Y * 640)

            depth = depths(index)

            ' A depth outside the current slider range clears the label instead of showing
            ' coordinates.
            If depth >= CurrentDistanceMin And depth <= CurrentDistanceMax Then
                ' The row is passed as an offset upward from the centre and the column as an
                ' offset from the centre, so pixel (400, 100) gives 140 and 80. The result is then
                ' read from GetXYZ.
                RealWorldXYZ(depth, 240 - DepthPoint.Y, DepthPoint.X - 320)
                lblDepth.Text = "X: " & GetXYZ.x.ToString() & " - Y: " & GetXYZ.y.ToString() & " - z: " & GetXYZ.z.ToString()
            Else
                lblDepth.Text = ""
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub trkMaxDistance_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles trkMaxDistance.ValueChanged

        ' If the maximum drops to or below the minimum, the minimum is pushed one below it, so 800
        ' and 800 become 799 and 800. Setting trkMinDistance raises its own handler, which repeats
        ' the paired check.
        If trkMaxDistance.Value <= trkMinDistance.Value Then
            If trkMaxDistance.Value > trkMinDistance.Minimum Then
                trkMinDistance.Value = trkMaxDistance.Value - 1
            End If
        End If

        CurrentDistanceMin = trkMinDistance.Value
        CurrentDistanceMax = trkMaxDistance.Value

        SetMinMaxDistance()

        ' Mono raises ValueChanged while InitializeComponent sets the slider up; only a shown form
        ' stores the value, so the one kept in the INI file survives the start.
        If Me.Visible Then INI_Write_String("Distance", "DistanceHighUser", trkMaxDistance.Value.ToString)

        If Not isRunning Then
            NotRunningDisplay()
        End If

    End Sub

    Private Sub SetMinMaxDistance()

        ' Limits are millimetres shown as centimetres with one decimal, so 655 is shown as "65.5
        ' cm".
        lblMinDistance.Text = (CurrentDistanceMin / 10).ToString("0.0") & " cm"
        lblMaxDistance.Text = (CurrentDistanceMax / 10).ToString("0.0") & " cm"

        ' Before a sensor exists only the labels change. InitScanner later sets the thresholds
        ' from the INI file instead.
        If IsNothing(nui) Then Exit Sub

        MaxDistanceThreshold = CurrentDistanceMax
        MinDistanceThreshold = CurrentDistanceMin

    End Sub

    Private Sub trkMinDistance_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles trkMinDistance.ValueChanged

        ' This mirrors trkMaxDistance_ValueChanged: a minimum at or above the maximum pushes the
        ' maximum one above it, unless the maximum is already at its upper bound.
        If trkMinDistance.Value >= trkMaxDistance.Value Then
            If trkMinDistance.Value < trkMaxDistance.Maximum Then
                trkMaxDistance.Value = trkMinDistance.Value + 1
            End If
        End If

        CurrentDistanceMin = trkMinDistance.Value
        CurrentDistanceMax = trkMaxDistance.Value

        SetMinMaxDistance()

        If Me.Visible Then INI_Write_String("Distance", "DistanceLowUser", trkMinDistance.Value.ToString)

        If Not isRunning Then
            NotRunningDisplay()
        End If

    End Sub

    Private Sub trkPosition_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trkPosition.MouseUp

        ' The angle is saved and sent to the motor only when the mouse is released, not on every
        ' step of the drag. Motor errors are ignored.
        INI_Write_String("Settings", "MotorPos", trkPosition.Value.ToString)
        If IsNothing(nui) Then Exit Sub
        Try
            nui.ElevationAngle = trkPosition.Value
        Catch

        End Try

    End Sub

    Private Sub cmbImageType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbImageType.SelectedIndexChanged

        mode = cmbImageType.SelectedIndex
        INI_Write_String("Display", "Display", mode.ToString)

        If Not isRunning Then

            NotRunningDisplay()

        End If

        ' Only mode 8 shows the picture-move controls.
        If mode = 8 Then
            grpPictureMove.Visible = True
        Else
            grpPictureMove.Visible = False
        End If

    End Sub

    Private Sub btnSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSettings.Click

        ' Once the modal dialog closes, the INI file is reread. The depth range is applied only
        ' when a sensor exists, while SpeedUp and the distance limits are not reapplied here.
        frm_Settings.ShowDialog()

        If INI_Read_Boolean("Settings", "ExpertDisplay", False) Then
            cmbImageType.Visible = True
            grpBasicImageType.Visible = False
        Else
            cmbImageType.Visible = False
            grpBasicImageType.Visible = True
        End If

        If INI_Read_Boolean("Combine", "UseCombine", False) Then
            btn_Combine.Visible = True
            btnSaveCombine.Visible = True
        Else
            btn_Combine.Visible = False
            btnSaveCombine.Visible = False
        End If

        'KinectSensor-Range

        If Not (nui Is Nothing) Then
            If INI_Read_Boolean("Settings", "NearMode", True) Then
                nui.DepthStream.Range = DepthRange.Near
            Else
                nui.DepthStream.Range = DepthRange.Default
            End If
        End If

        Mirror = INI_Read_Boolean("Settings", "DisplayMirror", True)
        Flip = INI_Read_Boolean("Settings", "DisplayFlip", False)

        SpeedLoop_FrameReady = INI_Read_Integer("SpeedLoop", "FrameReady", 4)
        SpeedLoop_Depths = INI_Read_Integer("SpeedLoop", "Depths", 2)
        SpeedLoop_Combine = INI_Read_Integer("SpeedLoop", "Combine", 3)

    End Sub

    ''' <summary>
    ''' Reads up to eight lines of BodyScanX.txt, found beside the executable, in a fixed order into
    ''' name_client through verschluesselt. Each line left missing keeps its empty string.
    ''' </summary>
    Private Sub AustauschDatei_Laden()
        Dim datei As String
        Dim name_client As String
        Dim vorname_client As String

        Dim dateiname As String
        Dim client_nummer As String
        Dim anmeldeart As String

        Dim test_handle As Integer
        Dim pfad As String

        Dim datensatz_nummer As String

        Dim verschluesselt As String
        Dim entschluesselt As String
        Dim aktuell As Long
        Dim Differenz As Long

        datei = Path.GetDirectoryName(Application.ExecutablePath) & "\BodyScanX.txt"

        name_client = ""
        vorname_client = ""
        dateiname = ""
        client_nummer = ""
        anmeldeart = ""
        datensatz_nummer = ""
        pfad = ""
        verschluesselt = ""

        If File.Exists(datei) Then
            test_handle = FreeFile()
            FileOpen(test_handle, datei, OpenMode.Input)

            If Not EOF(test_handle) Then
                name_client = LineInput(test_handle)
            End If
            If Not EOF(test_handle) Then
                vorname_client = LineInput(test_handle)
            End If
            If Not EOF(test_handle) Then
                dateiname = LineInput(test_handle)
            End If
            If Not EOF(test_handle) Then
                client_nummer = LineInput(test_handle)
            End If
            If Not EOF(test_handle) Then
                datensatz_nummer = LineInput(test_handle)
            End If
            If Not EOF(test_handle) Then
                pfad = LineInput(test_handle)
            End If
            If Not EOF(test_handle) Then
                anmeldeart = LineInput(test_handle)
            End If
            If Not EOF(test_handle) Then
                verschluesselt = LineInput(test_handle)
            End If
            FileClose()
        Else
            ' Without the file, the client label shows the path that was looked for.
            name_client = datei
        End If

        lblClient.Text = name_client & " " & vorname_client & " " & dateiname
        lblClientNumber.Text = client_nummer
        lblRecordsetNumber.Text = datensatz_nummer
        lblPath.Text = pfad
        grpClientinformation.Text = grpClientinformation.Text & " " & anmeldeart

        load_measurement = False

        ' The match is trimmed and case-insensitive, so " FootScanLoad " gives type 2 with
        ' load_measurement set. Any unknown value gives type 0.
        Select Case LCase(Trim(anmeldeart))
            Case "bodyscan"
                Hardlock.Licence.SoftwareType = 1
            Case "bodyscanload"
                Hardlock.Licence.SoftwareType = 1
                load_measurement = True
            Case "footscan"
                Hardlock.Licence.SoftwareType = 2
            Case "footscanload"
                Hardlock.Licence.SoftwareType = 2
                load_measurement = True
            Case "foamscan"
                Hardlock.Licence.SoftwareType = 3
            Case "foamscanload"
                Hardlock.Licence.SoftwareType = 3
                load_measurement = True
            Case Else
                Hardlock.Licence.SoftwareType = 0
        End Select

        ' The decoded text is converted to Long and compared with Timer, the seconds since
        ' midnight. For example, 36000 against 36004.5 differs by 4, so SoftwareKey becomes True,
        ' while a gap over 10 makes it False. An empty line leaves SoftwareKey unchanged.
        If Not verschluesselt.Trim = "" Then
            entschluesselt = DecodeString(verschluesselt, "DECODE_KEY_PLACEHOLDER")
            aktuell = entschluesselt
            Differenz = Math.Abs(DateAndTime.Timer - aktuell)

            If Differenz > 10 Then
                Hardlock.Licence.SoftwareKey = False
            Else
                Hardlock.Licence.SoftwareKey = True
            End If
        End If

    End Sub

    Public Sub btnRecord_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRecord.Click

        ' Pausing first stops frame events and leaves Start usable before the record step runs.
        btnPause_Click(sender, e)

        Dim plyviewerpath As String

        plyviewerpath = INI_Read_String("PLYSettings", "PLYViewerPath", "")

        ' A missing viewer folder falls back to the startup path, and any old PLYViewer.ply there
        ' is deleted before RecordFunction_Array runs.
        If Not Directory.Exists(plyviewerpath) Then plyviewerpath = Application.StartupPath

        plyviewerpath = plyviewerpath & "\PLYViewer.ply"

        If File.Exists(plyviewerpath) Then
            Kill(plyviewerpath)
        End If

        RecordFunction_Array()

        ' With AutoMeasureStart set, the stream restarts right after recording through the same
        ' Start logic.
        If INI_Read_Boolean("Settings", "AutoMeasureStart", False) Then
            btnStart_Click(sender, e)
        End If

    End Sub

End Class
