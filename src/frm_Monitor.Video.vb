' Records Kinect depth and color frames into numbered slots, then lets the user replay, trim,
' combine, save and load them. The start handler sizes the buffers from INI settings and
' subscribes to AllFramesReady; each event may store one frame until the buffer is full, and then
' the stop handler unsubscribes, optionally mirrors or flips every frame, and enables the playback
' controls. The handlers share VideoDepths, VideoPicture and VideoCurrentFrame, which is the count
' of valid slots counted from index 1. Every viewing handler sets the shared depths and
' LivePicture pair before calling NotRunningDisplay. Save writes one depth record per frame to an
' .r3v file plus a numbered JPEG per frame, and load reads them back in the same order.
Imports Microsoft.Kinect
Imports Coding4Fun.Kinect.WinForm
Imports BodyScanK.Renrotor

Partial Public Class frm_Monitor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Counts AllFramesReady events; together with the frame-rate setting it decides which events
    ''' store a frame.
    ''' </summary>
    Private VideoEventCount As Integer

    ' ************************************************************************************
    'Structure for the recording function

    Structure Record_Structure
        ''' <summary>
        ''' Wraps one frame's depth array so FilePut and FileGet move it as one record; save and
        ''' load both size it to 307200 before use.
        ''' </summary>
        Dim depths() As Short
    End Structure
    ' ************************************************************************************
    Private Sub btnVideoStart_Click(sender As System.Object, e As System.EventArgs) Handles btnVideoStart.Click
        Dim DepthArr() As Short
        Dim x As Integer

        ' Nothing is changed if the sensor cannot be initialised.
        If InitScanner() = False Then Exit Sub
        Timer.Enabled = False
        ' RecordTime is in seconds and is turned into a frame count below.
        VideoMaxFrames = INI.INI_Read_Integer("Video", "RecordTime", 10)
        VideoFrameRate = INI.INI_Read_Integer("Video", "FPS", 1) 'value 1 = 30 frames per second, 2=15fps, 3=7.5fps
        Select Case VideoFrameRate
            Case 1
                ' E.g. RecordTime 10 gives 300 frames at setting 1, 150 at setting 2, and 10 * 7.5
                ' + 1 = 76 at setting 3; any other setting leaves the seconds value as the frame
                ' count.
                VideoMaxFrames = VideoMaxFrames * 30
            Case 2
                VideoMaxFrames = VideoMaxFrames * 15
            Case 3
                VideoMaxFrames = VideoMaxFrames * 7.5 + 1
        End Select
        ' for performance reasons we will erase all frames
        Dim tt(VideoMaxFrames) As Short
        VideoDepths(307200) = tt

        ' Slots run from 0 to VideoMaxFrames, and recording fills them from 1, so slot 0 stays
        ' empty.
        ReDim VideoPicture(VideoMaxFrames)
        ReDim DepthArr(307200)
        For X = 1 To VideoMaxFrames
            For x1 = 1 To 640
                For y1 = 1 To 480
                    DepthArr(x1 * y1) = 0
                Next
            Next
            VideoDepths(X) = DepthArr
        Next
        ' The progress bar counts stored frames, not sensor events.
        pbStatus.Value = 0
        VideoCurrentFrame = 0
        pbStatus.Maximum = VideoMaxFrames
        imgDisplay.Image = Nothing
        imgDisplay.BackColor = Color.Red
        lbl_Recording.Visible = True


        btnVideoStop.Enabled = True
        ' Disabling Start while recording keeps a second AddHandler from attaching the event
        ' handler twice.
        btnVideoStart.Enabled = False
        pbStatus.Visible = True

        ' The handler stays attached until btnVideoStop_Click removes it.
        AddHandler nui.AllFramesReady, AddressOf VideoAllFramesReady
        nui.Start()
    End Sub

    Private Sub VideoAllFramesReady(sender As Object, e As AllFramesReadyEventArgs)
        VideoEventCount += 1
        ' With VideoFrameRate 2, only events 2, 4, 6 and so on store a frame; setting 3 (7.5 fps)
        ' keeps every 4th.
        If VideoEventCount Mod If(VideoFrameRate = 3, 4, VideoFrameRate) = 0 Then
            VideoCurrentFrame += 1
            ' Once the buffer is full the counter steps back to the last valid slot, so
            ' VideoCurrentFrame ends equal to VideoMaxFrames.
            If VideoCurrentFrame > VideoMaxFrames Then
                VideoCurrentFrame -= 1
                ' The stop handler is called directly, so a full buffer ends the recording just as
                ' the Stop button does.
                btnVideoStop_Click(sender, e)
                Exit Sub
            End If
            ' A ProgressBar throws if Value is set above Maximum, so the assignment is guarded.
            If VideoCurrentFrame <= pbStatus.Maximum Then pbStatus.Value = VideoCurrentFrame
            ' If an event carries no depth frame, the slot keeps the array it already had.
            ' Each frame is opened once and disposed once read, so the sensor gets its buffer back.
            Dim DepthFrame As DepthImageFrame = e.OpenDepthImageFrame()
            If Not DepthFrame Is Nothing Then
                ' The shared depths array also takes the frame, so the current view follows the
                ' recording.
                depths = DepthFrame.ToDepthArray()
                VideoDepths(VideoCurrentFrame) = depths
                DepthFrame.Dispose()
            End If
            Dim ColorFrame As ColorImageFrame = e.OpenColorImageFrame()
            If Not ColorFrame Is Nothing Then
                LivePicture = ColorFrame.ToBitmap
                VideoPicture(VideoCurrentFrame) = LivePicture
                ColorFrame.Dispose()
            End If
        End If
    End Sub

    Private Sub btnVideoStop_Click(sender As System.Object, e As System.EventArgs) Handles btnVideoStop.Click
        ' The handler is removed before the sensor stops, so no late event can store another
        ' frame.
        RemoveHandler nui.AllFramesReady, AddressOf VideoAllFramesReady
        nui.Stop()
        btnVideoStop.Enabled = False
        btnVideoStart.Enabled = True
        pbStatus.Visible = False
        imgDisplay.BackColor = Color.Silver
        lbl_Recording.Visible = False
        ' A stop before the first frame leaves the slider as it was, like the view below.
        If VideoCurrentFrame > 0 Then
            sbVideo.Minimum = 1
            sbVideo.Maximum = VideoCurrentFrame
            sbVideo.Value = 1
        End If
        Timer.Enabled = False
        If VideoCurrentFrame > 0 Then
            Dim X As Integer
            ' Mirroring flips each picture horizontally and passes its depth array to
            ' Mirror_Array; the Try skips a slot that has no picture and still processes its
            ' depths.
            If Mirror = True Then
                pbStatus.Value = 1
                pbStatus.Maximum = VideoCurrentFrame
                pbStatus.Visible = True
                For X = 1 To VideoCurrentFrame
                    pbStatus.Value = X
                    Try
                        VideoPicture(X).RotateFlip(RotateFlipType.RotateNoneFlipX)
                    Catch ex As Exception

                    End Try
                    Mirror_Array(VideoDepths(X))
                Next
                pbStatus.Visible = False
            End If
            If Flip = True Then
                pbStatus.Value = 1
                pbStatus.Maximum = VideoCurrentFrame
                pbStatus.Visible = True
                For X = 1 To VideoCurrentFrame
                    pbStatus.Value = X
                    Try
                        ' Rotate180FlipX is the same as a vertical flip, which matches Flip_Array
                        ' on the depth side.
                        VideoPicture(X).RotateFlip(RotateFlipType.Rotate180FlipX)
                    Catch ex As Exception

                    End Try
                    Flip_Array(VideoDepths(X))
                Next
                pbStatus.Visible = False
            End If
            ' The combine, save and replay controls become usable only once at least one frame
            ' exists.
            btnAverage.Enabled = True
            btnMax.Enabled = True
            btnMin.Enabled = True
            sbVideo.Enabled = True
            btnVideoSave.Enabled = True
            btnRecord.Enabled = True
            lblFrame.Text = "1 / " & VideoCurrentFrame
            sbVideo.Maximum = VideoCurrentFrame
            sbVideo.Value = 1
            ' Playback starts on frame 1.
            depths = VideoDepths(1)
            LivePicture = VideoPicture(1)
            NotRunningDisplay()
        End If
    End Sub

    ''' <summary>
    ''' Builds a per-pixel mean over every frame whose value lies inside the current distance range.
    ''' Sums are kept as Long so that many frames cannot overflow. E.g. values 1000, 1010 and one
    ''' out-of-range value give a sum of 2010 over a count of 2, so the result is 1005. CShort
    ''' rounds halves to even, so 1005.5 becomes 1006.
    ''' </summary>
    Public Sub btnAverage_Click(sender As System.Object, e As System.EventArgs) Handles btnAverage.Click
        Dim DepthMean(307200) As Integer
        Dim DepthSum(307200) As Long
        Dim r() As Short
        Dim x As Integer
        Dim y As Integer
        ReDim r(307200)
        For x = 1 To VideoCurrentFrame
            r = VideoDepths(x)
            ' Indexing is x + y * 640, a row-major 640x480 layout; the loops start at 1, so row 0
            ' and column 0 are not processed.
            For XX = 1 To 639
                For YY = 1 To 479
                    If r(XX + YY * 640) <= CurrentDistanceMax And r(XX + YY * 640) >= CurrentDistanceMin Then
                        DepthSum(XX + YY * 640) += r(XX + YY * 640)
                        DepthMean(XX + YY * 640) += 1
                    End If
                Next
            Next
        Next
        ' A new array, so the recording keeps its frames and a pixel never in range stays 0, as
        ' in btnMax and btnMin.
        ReDim r(307200)
        For x = 1 To 639
            For y = 1 To 479
                If DepthMean(x + y * 640) > 0 Then
                    r(x + y * 640) = CShort(DepthSum(x + y * 640) / DepthMean(x + y * 640))
                End If
            Next
        Next
        depths = r
        ' The color view shows frame 2's picture, the same as in the max and min views.
        LivePicture = VideoPicture(2)
        NotRunningDisplay()
    End Sub
    ''' <summary>
    ''' Keeps each pixel's largest in-range value over all frames, e.g. 1100, 1200, 1150 end at
    ''' 1200. Because m starts at zero, a pixel that is never in range stays 0.
    ''' </summary>
    Public Sub btnMax_Click(sender As System.Object, e As System.EventArgs) Handles btnMax.Click
        Dim t() As Short
        Dim m(307200) As Short
        Dim x As Integer
        Dim y As Integer
        Dim i As Integer
        For i = 1 To VideoCurrentFrame
            t = VideoDepths(i)
            For x = 1 To 639
                For y = 1 To 479
                    If t(x + y * 640) <= CurrentDistanceMax And t(x + y * 640) >= CurrentDistanceMin Then
                        If t(x + y * 640) > m(x + y * 640) Then
                            m(x + y * 640) = t(x + y * 640)
                        End If
                    End If
                Next
            Next
        Next
        depths = m
        LivePicture = VideoPicture(2)
        NotRunningDisplay()
    End Sub

    Public Sub btnMin_Click(sender As System.Object, e As System.EventArgs) Handles btnMin.Click
        Dim t() As Short
        ' m starts at zero, so on a pixel's first in-range frame the Else branch seeds it with
        ' that frame's depth; later in-range frames can then lower it. E.g. frames 1100, 1200,
        ' 1150 end at 1100.
        Dim m(307200) As Short
        Dim x As Integer
        Dim y As Integer
        Dim i As Integer
        For i = 1 To VideoCurrentFrame
            t = VideoDepths(i)
            For x = 1 To 639
                For y = 1 To 479
                    If t(x + y * 640) <= CurrentDistanceMax And t(x + y * 640) >= CurrentDistanceMin Then
                        If t(x + y * 640) < m(x + y * 640) Then
                            m(x + y * 640) = t(x + y * 640)
                        Else
                            If m(x + y * 640) = 0 Then m(x + y * 640) = t(x + y * 640)
                        End If
                    End If
                Next
            Next
        Next
        depths = m
        LivePicture = VideoPicture(2)
        NotRunningDisplay()
    End Sub

    ' ************************************************************************************
    'Saving a recording
    Private Sub btnVideoSave_Click(sender As System.Object, e As System.EventArgs) Handles btnVideoSave.Click
        Dim aFile As String
        Dim fs As Integer
        Dim c As Record_Structure
        ReDim c.depths(307200)
        Dim fld As FolderBrowserDialog = New FolderBrowserDialog()
        fld.ShowNewFolderButton = True
        ' The dialog opens in the last export folder if it still exists, otherwise in the program
        ' folder.
        If System.IO.Directory.Exists(INI.INI_Read_String("Settings", "ExportPath", "")) = True Then
            fld.SelectedPath = INI.INI_Read_String("Settings", "ExportPath", "")
        Else
            fld.SelectedPath = Application.StartupPath
        End If
        If fld.ShowDialog() = DialogResult.Cancel Then
            Exit Sub
        End If
        ' The chosen folder is remembered for the next save and for loading.
        INI.INI_Write_String("Settings", "ExportPath", fld.SelectedPath)

        aFile = InputBox("Please input Filename", "Renrotor")
        ' An empty or blank name cancels the save.
        If Trim(aFile) = "" Then Exit Sub
        ' The separator is added only when the chosen folder does not already end in it, as a
        ' drive root does. It is the system's, because pic.Save below gets the path as it stands
        ' (under Mono a "\" would become part of the file name).
        If fld.SelectedPath.Substring(Len(fld.SelectedPath) - 1) = IO.Path.DirectorySeparatorChar Then
            aFile = fld.SelectedPath & aFile
        Else
            aFile = fld.SelectedPath & IO.Path.DirectorySeparatorChar & aFile
        End If
        Dim i As Integer
        Dim pic As Image
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' FreeFile supplies an unused file number for the legacy FileOpen/FilePut calls.
        fs = FreeFile()
        ' Records are written in frame order with no header, so load recovers the frame count by
        ' reading until end of file.
        FileOpen(fs, aFile & ".r3v", OpenMode.Binary)
        For i = 1 To VideoCurrentFrame
            c.depths = VideoDepths(i)
            FilePut(fs, c)
            Try
                pic = VideoPicture(i)
                ' Pictures are named after the base name plus a four-digit frame number, e.g.
                ' "scan0001.jpg" next to "scan.r3v".
                pic.Save(aFile & i.ToString("0000") & ".jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
            Catch ex As Exception
                ' A picture that fails to save shows a message, but its depth record has already
                ' been written and the loop goes on.
                MsgBox(ex.Message)
            End Try
        Next i
        FileClose(fs)
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ' ************************************************************************************
    'loading a recording
    Private Sub btnVideoLoad_Click(sender As System.Object, e As System.EventArgs) Handles btnVideoLoad.Click
        Dim aFile As String
        Dim fs As Integer
        Dim c As Record_Structure
        ReDim c.depths(307200)
        Dim A As New OpenFileDialog
        ' The dialog starts in the folder that the last save used.
        A.InitialDirectory = INI.INI_Read_String("Settings", "ExportPath", "")
        A.Filter = "Renrotor 3d (*.r3v)|*.r3v|All files (*.*)|*.*"
        A.FilterIndex = 1
        If A.ShowDialog() = DialogResult.Cancel Then
            Exit Sub
        End If

        aFile = A.FileName
        If Not System.IO.File.Exists(aFile) Then Exit Sub
        ' Emptied only once a file is chosen, so a cancelled load keeps the recording. The picture
        ' array holds slots up to index 1000 and grows for a longer recording.
        ReDim VideoPicture(1000)
        ' Removes the four-character ".r3v" extension to get the base name, e.g. "scan.r3v"
        ' becomes "scan" and the first picture is "scan0001.jpg".
        aFile = aFile.Substring(0, Len(aFile) - 4)

        Dim i As Integer
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        fs = FreeFile()
        FileOpen(fs, aFile & ".r3v", OpenMode.Binary)
        ' i counts the records read, and each record fills the next slot from 1 onward.
        Do While Not EOF(fs)
            FileGet(fs, c)
            i += 1
            VideoDepths(i) = c.depths
            ' Beyond slot 1000 the array grows one slot at a time and keeps the earlier pictures.
            If i > UBound(VideoPicture) Then ReDim Preserve VideoPicture(i)
            Try
                ' A missing JPEG shows a message and leaves that slot empty; loading continues.
                ' A 32-bit copy: Mono's libgdiplus shows no 24-bit bitmap in a picture box.
                VideoPicture(i) = New Bitmap(System.Drawing.Image.FromFile(aFile & i.ToString("0000") & ".jpg"))
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Loop
        FileClose(fs)
        ' The number of records read becomes the frame count for the slider and the combine
        ' buttons.
        VideoCurrentFrame = i
        lblFrame.Text = "1 / " & VideoCurrentFrame
        sbVideo.Minimum = 1
        sbVideo.Maximum = VideoCurrentFrame
        sbVideo.Value = 1
        btnVideoSave.Enabled = True
        btnAverage.Enabled = True
        btnMax.Enabled = True
        btnMin.Enabled = True
        sbVideo.Enabled = True
        depths = VideoDepths(1)
        LivePicture = VideoPicture(1)
        NotRunningDisplay()
        btnRecord.Enabled = True
        btnVideoSave.Enabled = True
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub trkHighLight_Scroll(sender As System.Object, e As System.EventArgs) Handles trkHighLight.Scroll
        ' Only the label is updated while the bar is dragged; the redraw happens in ValueChanged.
        txtHighLight.Text = trkHighLight.Value.ToString() & " mm"
    End Sub

    Private Sub trkHighLight_ValueChanged(sender As System.Object, e As System.EventArgs) Handles trkHighLight.ValueChanged
        ' The view is redrawn here only while the sensor is stopped.
        If isRunning = False Then NotRunningDisplay()
    End Sub

    Private Sub sbVideo_ValueChanged(sender As System.Object, e As System.EventArgs) Handles sbVideo.ValueChanged
        ' The slider value is used directly as the slot index, and slots start at 1.
        depths = VideoDepths(sbVideo.Value)
        lblFrame.Text = sbVideo.Value & " / " & VideoCurrentFrame

        Try
            ' If the slot has no picture entry, the previous LivePicture stays on show.
            LivePicture = VideoPicture(sbVideo.Value)
        Catch ex As Exception

        End Try
        NotRunningDisplay()
    End Sub

    Private Sub sbVideo_Scroll(sender As System.Object, e As System.EventArgs) Handles sbVideo.Scroll
        ' The label follows the drag before ValueChanged redraws the frame.
        lblFrame.Text = sbVideo.Value & " / " & VideoCurrentFrame
    End Sub

    ''' <summary>
    ''' Keeps frames 1 to the slider position; later slots stay in the arrays but lie beyond
    ''' VideoCurrentFrame.
    ''' </summary>
    Private Sub cutHigh_Click(sender As System.Object, e As System.EventArgs) Handles cutHigh.Click
        ' The frame under the slider becomes the last valid one.
        VideoCurrentFrame = sbVideo.Value
        lblFrame.Text = sbVideo.Value & " / " & VideoCurrentFrame
        depths = VideoDepths(VideoCurrentFrame)
        sbVideo.Maximum = VideoCurrentFrame
        Try
            LivePicture = VideoPicture(VideoCurrentFrame)
        Catch ex As Exception

        End Try
        NotRunningDisplay()
    End Sub

    ''' <summary>
    ''' Drops frames 1 to the slider position and moves the rest down. E.g. with 100 frames and the
    ''' slider at 30, slots 31 to 100 move to 1 to 70 and VideoCurrentFrame becomes 70.
    ''' </summary>
    Private Sub cutLow_Click(sender As System.Object, e As System.EventArgs) Handles cutLow.Click
        Dim x As Integer
        Dim t As Integer
        t = sbVideo.Value
        For x = 1 To VideoCurrentFrame - sbVideo.Value
            VideoDepths(x) = VideoDepths(x + t)
            ' The picture is moved only if the source slot exists in the picture array.
            If Not VideoPicture Is Nothing AndAlso x + t <= UBound(VideoPicture) Then VideoPicture(x) = VideoPicture(x + t)
        Next
        VideoCurrentFrame -= t
        sbVideo.Value = 1
        lblFrame.Text = sbVideo.Value & " / " & VideoCurrentFrame
        depths = VideoDepths(1)
        sbVideo.Maximum = VideoCurrentFrame
        Try
            LivePicture = VideoPicture(1)
        Catch ex As Exception

        End Try
        NotRunningDisplay()
    End Sub

    Private Sub chkSetPoint_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkSetPoint.CheckedChanged
        ' Checking resets all six SetPoint offsets to zero and marks the box red; unchecking only
        ' restores the color.
        If chkSetPoint.Checked Then
            chkSetPoint.BackColor = Color.Red
            SetPoint.XDifference = 0
            SetPoint.YDifference = 0
            SetPoint.XDepths = 0
            SetPoint.YDepths = 0
            SetPoint.XPicture = 0
            SetPoint.YPicture = 0

        Else
            chkSetPoint.BackColor = Color.Silver
        End If
    End Sub

    Private Sub chkLINE_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkLINE.CheckedChanged
        ' The choice is stored in the INI file, so it persists between runs.
        INI.INI_Write_Boolean("Display", "LineDisplay", chkLINE.Checked)
        If isRunning = False Then NotRunningDisplay()
    End Sub

    Private Sub btnSaveCombine_Click(sender As System.Object, e As System.EventArgs) Handles btnSaveCombine.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim SaveFile As String
        Dim c1 As New SaveFileDialog

        c1.InitialDirectory = INI.INI_Read_String("Settings", "ExportPath", "")
        c1.Filter = "Renrotor 3d (*.r3d)|*.r3d|All files (*.*)|*.*"

        c1.FilterIndex = 1

        If c1.ShowDialog() = DialogResult.Cancel Then
            Exit Sub
        End If

        SaveFile = c1.FileName
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Exports the depth map currently shown, with the distance limits multiplied by 10, and
        ' reports progress on pbStatus.
        CompareSave(depths, CurrentDistanceMin * 10, CurrentDistanceMax * 10, SaveFile, pbStatus)
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub grpMain_Enter(sender As System.Object, e As System.EventArgs) Handles grpMain.Enter

    End Sub

    Private Sub frm_Monitor_Resize(sender As System.Object, e As System.EventArgs) Handles Me.Resize
        ' Centers grpMain in the form, with 20 and 40 pixels taken off the width and height before
        ' centering.
        grpMain.Left = ((Me.Width - 20) - grpMain.Width) / 2
        grpMain.Top = ((Me.Height - 40) - grpMain.Height) / 2
    End Sub

    Private Sub chkLivePicture_CheckedChanged(sender As Object, e As EventArgs) Handles chkLivePicture.CheckedChanged
        ' The live picture, the balance board and the measurement view are exclusive, so checking
        ' this box clears the other two. The picture box then takes grpMeasure's bounds.
        If chkLivePicture.Checked = True Then
            If chkBalanceBoard.Checked = True Then chkBalanceBoard.Checked = False
            If chkMeasurement.Checked = True Then chkMeasurement.Checked = False
            picLivePicture.Left = grpMeasure.Left
            picLivePicture.Top = grpMeasure.Top
            picLivePicture.Height = grpMeasure.Height
            picLivePicture.Width = grpMeasure.Width
            If isRunning = False Then NotRunningDisplay()
            picLivePicture.Visible = True
        Else
            picLivePicture.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Replaces each depth value in the caller's array with the Z coordinate of its mapped skeleton
    ''' point, in place. It returns False only when no array is given.
    ''' </summary>
    Public Function Depths_Correct(ByVal Field() As Short) As Boolean
        If IsNothing(Field) Then Return False
        Dim x As Integer
        Dim y As Integer
        Dim pt As SkeletonPoint
        Dim h As Short
        For x = 0 To 639
            For y = 0 To 479
                h = Field(x + y * 640)
                ' h * 10 is computed as Integer, so it cannot overflow Short; the sensor maps the
                ' pixel at (x, y) with that depth.
                pt = nui.MapDepthToSkeletonPoint(DepthImageFormat.Resolution640x480Fps30, x, y, h * 10)
                ' Skeleton-space Z is in metres, so multiplying by 1000 stores millimetres.
                Field(x + y * 640) = CShort(pt.Z * 1000)
            Next
        Next
        Return True
    End Function

End Class
