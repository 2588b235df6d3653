' Shows the scanner picture full screen with a side or bottom control bar, and forwards most
' button actions to frm_Monitor, whose depths array, LivePicture and button states it reads and
' mirrors. Anzeige_Ausrichten lays out the controls and sets the scale and offset that the mouse
' handlers use to turn a cursor point into a 640x480 depth-frame index, which drives the cm
' readout and the profile drawing in Profil_Zeigen. A one-second clipboard timer picks up weight,
' height and BMI text and can start a countdown kept in btnReport.Tag that opens the report
' dialog. Setting a stop in btnPause_Click arms TimerRestart to press Start again.
Imports BodyScanK.Renrotor.bas_Function
Imports BodyScanK.INI.bas_INI_Function

Public Class frm_Vollbild

    ''' <summary>
    ''' Read in Load to show the form in its running state: Start disabled, Pause enabled.
    ''' </summary>
    Public isRunning As Boolean
    ''' <summary>
    ''' Uniform scale from depth-frame units to imgDisplay pixels, set by Anzeige_Ausrichten; both
    ''' hold the smaller of width/640 and height/480.
    ''' </summary>
    Dim XFactor, YFactor As Single
    ''' <summary>
    ''' Centering offsets in depth-frame units for the unused band along the longer side of
    ''' imgDisplay; one of the two is always 0.
    ''' </summary>
    Dim XAdd, YAdd As Integer
    ''' <summary>
    ''' Last cursor point in depth-frame coordinates, written by both MouseMove handlers and read by
    ''' Profil_Zeigen.
    ''' </summary>
    Dim XPos, YPos As Integer
    ''' <summary>
    ''' Divisor that turns a depth difference into a pixel offset for the profile curves; read once
    ''' in Load, default 8.
    ''' </summary>
    Dim ProfileSensibility As Integer
    ''' <summary>
    ''' When True the picture area is split in half so imgReal can show the live picture beside or
    ''' below the depth image.
    ''' </summary>
    Public PictureMulti As Boolean
    ''' <summary>
    ''' Profile mode, cycled by btnProfile: 0 off, 1 curves on a blank black bitmap, 2 curves drawn
    ''' over a copy of imgDisplay.Image.
    ''' </summary>
    Public PictureProfile As Integer = 0
    Private Sub frm_Vollbild_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Cancels a pending auto-report and auto restart, and clears the clipboard so
        ' weight/height/BMI text is not read again after closing.
        btnReport.Tag = -1
        TimerRestart.Stop()
        Clipboard.Clear()
        frm_Vollbild_IsVisible = False
    End Sub

    ''' <summary>
    ''' In diet_insoles mode Save and image type 1 are hidden and the split view is forced on
    ''' through btnMulti_Click; in every mode the sensitivity is read here, so an INI change needs
    ''' the form reopened.
    ''' </summary>
    Private Sub frm_Vollbild_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        If diet_insoles Then
            If INI_Read_Boolean("Settings", "FullscreenShowFlash", True) Then
                Flash.Visible = True
            Else
                Flash.Visible = False
            End If
            If INI_Read_Boolean("Settings", "AdvanceFullscreenFunctions", True) Then
                btnProfile.Visible = True
                lblCoordinates.Visible = True
                btnMulti.Visible = True
            Else
                btnProfile.Visible = False
                lblCoordinates.Visible = False
                btnMulti.Visible = False
            End If
            btnSave.Visible = False
            btnImageType1.Visible = False
            If Not PictureMulti Then
                btnMulti_Click(sender, e)
            End If
        Else
            Flash.Visible = False
        End If
        frm_Vollbild_IsVisible = True
        ProfileSensibility = INI_Read_Integer("Display", "ProfileSensibility", 8)
        If isRunning Then
            btnStart.Enabled = False
            btnPause.Enabled = True
        End If
    End Sub

    Private Sub frm_Vollbild_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Flash_Laden()
    End Sub

    Private Sub frm_Vollbild_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        ' Layout depends on the new size, and the scale factors are derived from it, so both are
        ' redone on every resize.
        Clipboard.Clear()
        Anzeige_Ausrichten()
    End Sub

    ''' <summary>
    ''' With the control bar hidden, any click on the picture closes the form.
    ''' </summary>
    Private Sub imgDisplay_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles imgDisplay.MouseDown
        If Not grpFunctions.Visible Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Lays out every control for the current form shape and then derives XFactor, YFactor, XAdd
    ''' and YAdd from the final imgDisplay size, so the mouse mapping stays correct only if this
    ''' runs after each size or split change.
    ''' </summary>
    Private Sub Anzeige_Ausrichten()
        Dim lng_FlashHeight As Integer
        ' Reserves a 400 pixel band at the top for the Flash control; it is reset to 0 below when
        ' the form is portrait or not in diet_insoles mode.
        If INI_Read_Boolean("Settings", "FullscreenShowFlash", True) Then
            lng_FlashHeight = 400
        Else
            lng_FlashHeight = 0
        End If

        ' Landscape: a 100 pixel column on the right holds the controls, and the pictures fill the
        ' rest below the Flash band.
        If Me.Width > Me.Height Then
            If diet_insoles Then
                If INI_Read_Boolean("Settings", "FullscreenShowFlash", True) Then
                    Flash.Visible = True
                Else
                    Flash.Visible = False
                End If
            Else
                Flash.Visible = False
                lng_FlashHeight = 0
            End If
            If lng_FlashHeight > 0 Then
                Flash.Left = 1
                Flash.Top = 1
                ' Flash spans the width left of the control column, using the column width from
                ' before this layout pass.
                Flash.Width = Me.Width - grpFunctions.Width - 20
                Flash.Height = lng_FlashHeight
            End If
            grpFunctions.Width = 100
            grpFunctions.Height = Me.Height
            grpFunctions.Top = 1
            grpFunctions.Left = Me.Width - grpFunctions.Width - 20

            If Not PictureMulti Then
                imgDisplay.Top = lng_FlashHeight
                imgDisplay.Left = 1
                imgDisplay.Height = Me.Height - 20 - lng_FlashHeight
                imgDisplay.Width = Me.Width - grpFunctions.Width - 20
                imgProfile.Top = lng_FlashHeight
                imgProfile.Left = 1
                imgProfile.Height = Me.Height - 20 - lng_FlashHeight
                imgProfile.Width = Me.Width - grpFunctions.Width - 20
            Else
                imgDisplay.Top = lng_FlashHeight
                imgDisplay.Left = 1
                imgDisplay.Height = Me.Height - 20 - lng_FlashHeight
                imgDisplay.Width = CInt((Me.Width - grpFunctions.Width - 20) / 2)
                imgProfile.Top = lng_FlashHeight
                imgProfile.Left = 1
                imgProfile.Height = Me.Height - 20 - lng_FlashHeight
                imgProfile.Width = CInt((Me.Width - grpFunctions.Width - 20) / 2)
                imgReal.Top = lng_FlashHeight
                imgReal.Left = imgDisplay.Width
                imgReal.Height = imgDisplay.Height
                imgReal.Width = imgDisplay.Width
            End If

            ' Main buttons are stacked upward from the bottom of the column, each 1.2 button
            ' heights above the one below it.
            btnAbbrechen.Top = grpFunctions.Height - btnAbbrechen.Height * 2
            btnAbbrechen.Left = CInt(grpFunctions.Width / 2 - btnAbbrechen.Width / 2)
            btnPause.Top = CInt(btnAbbrechen.Top - btnPause.Height * 1.2)
            btnPause.Left = CInt(grpFunctions.Width / 2 - btnPause.Width / 2)
            btnStart.Top = CInt(btnPause.Top - btnStart.Height * 1.2)
            btnStart.Left = CInt(grpFunctions.Width / 2 - btnStart.Width / 2)
            btnSave.Top = CInt(btnStart.Top - btnSave.Height * 1.2)
            btnSave.Left = CInt(grpFunctions.Width / 2 - btnSave.Width / 2)

            ' Image type, profile, split and report buttons are stacked downward from the top in
            ' steps of one button height, with a small gap before btnProfile.
            btnImageType1.Left = btnAbbrechen.Left
            btnImageType1.Top = CInt(btnImageType1.Height * 0.2)
            btnImageType2.Left = btnAbbrechen.Left
            btnImageType2.Top = CInt(btnImageType2.Height * 1.2)
            btnImageType3.Left = btnAbbrechen.Left
            btnImageType3.Top = CInt(btnImageType3.Height * 2.2)
            btnImageType4.Left = btnAbbrechen.Left
            btnImageType4.Top = CInt(btnImageType4.Height * 3.2)

            btnProfile.Left = btnAbbrechen.Left
            btnProfile.Top = CInt(btnProfile.Height * 4.3)
            btnMulti.Left = btnAbbrechen.Left
            btnMulti.Top = CInt(btnMulti.Height * 5.3)
            lblCoordinates.Left = btnAbbrechen.Left
            lblCoordinates.Top = CInt(btnImageType4.Height * 6.3)
            btnReport.Left = btnAbbrechen.Left
            btnReport.Top = CInt(btnReport.Height * 7.3)

            ' grpVideo spans from the top of Start to the bottom of Pause.
            grpVideo.Top = btnStart.Top
            grpVideo.Left = 3
            grpVideo.Height = btnPause.Top + btnPause.Height - grpVideo.Top
        Else

            Flash.Visible = False

            grpFunctions.Left = 1
            grpFunctions.Height = 100
            grpFunctions.Width = Me.Width - 20
            grpFunctions.Top = Me.Height - grpFunctions.Height - 20
            If Not PictureMulti Then
                imgDisplay.Top = lng_FlashHeight
                imgDisplay.Width = Me.Width
                imgDisplay.Height = Me.Height - grpFunctions.Height

                imgProfile.Top = lng_FlashHeight
                imgProfile.Left = 1
                imgProfile.Width = Me.Width
                imgProfile.Height = Me.Height - grpFunctions.Height
            Else
                imgDisplay.Top = lng_FlashHeight
                imgDisplay.Width = Me.Width
                imgDisplay.Height = CInt((Me.Height - grpFunctions.Height) / 2)
                imgProfile.Top = lng_FlashHeight
                imgProfile.Left = 1
                imgProfile.Width = Me.Width
                imgProfile.Height = CInt((Me.Height - grpFunctions.Height) / 2)

                imgReal.Top = imgProfile.Height
                imgReal.Left = 1
                imgReal.Height = imgProfile.Height
                imgReal.Width = imgProfile.Width
            End If

            ' Main buttons run leftward from the right edge of the bar, each 1.2 button widths
            ' apart, vertically centred.
            btnAbbrechen.Left = CInt(grpFunctions.Width - btnAbbrechen.Width * 1.2)
            btnAbbrechen.Top = CInt(grpFunctions.Height / 2 - btnAbbrechen.Height / 2)
            btnPause.Left = CInt(btnAbbrechen.Left - btnPause.Width * 1.2)
            btnPause.Top = CInt(grpFunctions.Height / 2 - btnPause.Height / 2)
            btnStart.Left = CInt(btnPause.Left - btnStart.Width * 1.2)
            btnStart.Top = CInt(grpFunctions.Height / 2 - btnStart.Height / 2)
            btnSave.Left = CInt(btnStart.Left - btnSave.Width * 1.2)
            btnSave.Top = CInt(grpFunctions.Height / 2 - btnSave.Height / 2)

            ' Remaining buttons run rightward from the left edge of the bar, one button width
            ' apart.
            btnImageType1.Top = btnAbbrechen.Top
            btnImageType1.Left = CInt(btnImageType1.Width * 0.2)
            btnImageType2.Top = btnAbbrechen.Top
            btnImageType2.Left = CInt(btnImageType2.Width * 1.2)
            btnImageType3.Top = btnAbbrechen.Top
            btnImageType3.Left = CInt(btnImageType3.Width * 2.2)
            btnImageType4.Top = btnAbbrechen.Top
            btnImageType4.Left = CInt(btnImageType4.Width * 3.2)
            btnProfile.Top = btnAbbrechen.Top
            btnProfile.Left = CInt(btnProfile.Width * 4.3)
            btnMulti.Top = btnAbbrechen.Top
            btnMulti.Left = CInt(btnProfile.Width * 5.3)

            lblCoordinates.Top = btnAbbrechen.Top
            lblCoordinates.Left = CInt(btnImageType4.Width * 6.3)
            btnReport.Top = btnAbbrechen.Top
            btnReport.Left = CInt(btnReport.Width * 7.3)

            grpVideo.Top = btnStart.Top
            grpVideo.Left = 3
            grpVideo.Height = btnPause.Top + btnPause.Height - grpVideo.Top

        End If

        ' 0.0015625 is 1/640 and 0.0020833 is 1/480. Example: imgDisplay 1280x720 gives XFactor
        ' 2.0 and YFactor 1.5; the smaller, 1.5, is used for both, YAdd = 0 and XAdd =
        ' CInt((1280/1.5 - 640)/2) = CInt(106.67) = 107.
        XFactor = CSng(0.0015625 * imgDisplay.Width)
        YFactor = CSng(0.0020833333333333333 * imgDisplay.Height)
        If XFactor < YFactor Then
            YFactor = XFactor
            XAdd = 0
            YAdd = CInt((imgDisplay.Height / YFactor - 480) / 2)
        Else
            XFactor = YFactor
            YAdd = 0
            XAdd = CInt((imgDisplay.Width / XFactor - 640) / 2)
        End If
    End Sub

    ''' <summary>
    ''' Starts through frm_Monitor, then sets both forms' buttons to the running state so they stay
    ''' in step.
    ''' </summary>
    Private Sub btnStart_Click(sender As System.Object, e As System.EventArgs) Handles btnStart.Click
        btnReport.Tag = -1
        frm_Monitor.btnStart_Click(sender, e)
        btnStart.Enabled = False
        btnPause.Enabled = True
        frm_Monitor.btnRecord.Enabled = True
        frm_Monitor.btnPause.Enabled = True
        frm_Monitor.btnStart.Enabled = False
        frm_Monitor.btnSave.Enabled = True
    End Sub

    ''' <summary>
    ''' Stops through frm_Monitor and mirrors the stopped state onto both forms' buttons.
    ''' </summary>
    Private Sub btnPause_Click(sender As System.Object, e As System.EventArgs) Handles btnPause.Click
        btnReport.Tag = -1
        frm_Monitor.btnPause_Click(sender, e)
        btnStart.Enabled = True
        btnPause.Enabled = False
        frm_Monitor.btnPause.Enabled = False
        frm_Monitor.btnStart.Enabled = True
        frm_Monitor.btnSave.Enabled = False

        Dim lng_AutoStart As Integer
        ' AutoReStart is in seconds, 0 meaning off. The timer keeps ticking after it fires, but
        ' TimerRestart_Tick acts only while Start is enabled, and FormClosed stops it.
        lng_AutoStart = INI_Read_Integer("Settings", "AutoReStart", 0)
        If lng_AutoStart > 0 Then
            TimerRestart.Interval = lng_AutoStart * 1000
            TimerRestart.Start()
        End If
    End Sub

    ''' <summary>
    ''' In diet_insoles mode the form closes only if the trimmed input matches the fixed code;
    ''' otherwise the click does nothing.
    ''' </summary>
    Private Sub btnAbbrechen_Click(sender As System.Object, e As System.EventArgs) Handles btnAbbrechen.Click
        Dim var_Input As String
        If diet_insoles Then
            var_Input = InputBox("Please input Code", "Northwind Scan", "")
            If Trim(var_Input) <> "0000" Then Exit Sub
        End If
        ' Hands the current picture back to frm_Monitor before closing.
        frm_Monitor.imgDisplay.Image = imgDisplay.Image
        Me.Close()
    End Sub

    Private Sub btnImageType1_Click(sender As System.Object, e As System.EventArgs) Handles btnImageType1.Click
        btnReport.Tag = -1
        frm_Monitor.btnImageType1_Click(sender, e)
        ' frm_Monitor recalculates its live picture, which is then copied here; types 2 to 4 rely
        ' on frm_Monitor to update the picture.
        imgDisplay.Image = frm_Monitor.LivePicture
    End Sub

    Private Sub btnImageType2_Click(sender As System.Object, e As System.EventArgs) Handles btnImageType2.Click
        btnReport.Tag = -1
        frm_Monitor.btnImageType2_Click(sender, e)
    End Sub

    Private Sub btnImageType3_Click(sender As System.Object, e As System.EventArgs) Handles btnImageType3.Click
        btnReport.Tag = -1
        frm_Monitor.btnImageType3_Click(sender, e)
    End Sub

    Private Sub btnImageType4_Click(sender As System.Object, e As System.EventArgs) Handles btnImageType4.Click
        btnReport.Tag = -1
        frm_Monitor.btnImageType4_Click(sender, e)
    End Sub

    Private Sub frm_Vollbild_SizeChanged(sender As Object, e As System.EventArgs) Handles Me.SizeChanged
        Anzeige_Ausrichten()
    End Sub

    ''' <summary>
    ''' Outside diet_insoles mode a click on any picture toggles between start and stop depending on
    ''' which button is enabled.
    ''' </summary>
    Private Sub imgDisplay_Click(sender As Object, e As System.EventArgs) Handles imgDisplay.Click
        If diet_insoles Then Exit Sub
        If btnStart.Enabled Then
            btnStart_Click(sender, e)
        Else
            btnPause_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Maps the cursor into the depth frame and shows that point's depth divided by 10 as cm.
    ''' Example with XFactor 1.5 and XAdd 107: e.X = 800 gives CInt(533.33 - 107) = 426. Points in
    ''' the centering band or in column 0 clear the label.
    ''' </summary>
    Private Sub imgDisplay_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles imgDisplay.MouseMove
        XPos = CInt(e.X / XFactor - XAdd)
        YPos = CInt(e.Y / YFactor - YAdd)
        If XPos > 0 And YPos < 480 And YPos >= 0 And XPos < 640 Then
            Try
                ' The frame is stored row by row, 640 values per row, so the index is x + y*640; a
                ' value of 0 is treated as no reading.
                If frm_Monitor.depths(XPos + YPos * 640) > 0 Then
                    lblCoordinates.Text = (frm_Monitor.depths(XPos + YPos * 640) / 10).ToString("0.0") & " cm"
                Else
                    lblCoordinates.Text = ""
                End If
            Catch
            End Try
        Else
            lblCoordinates.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Draws a crosshair through XPos/YPos with each row and column depth plotted as an offset from
    ''' the cursor depth, then replaces imgProfile's picture with the result.
    ''' </summary>
    Private Sub Profil_Zeigen()
        Static busy As Boolean
        If busy Then Exit Sub
        ' Mode 2 draws over a copy of the current depth image; the other modes start from the
        ' blank 640x480 bitmap.
        Dim bitmap1 = New Bitmap(640, 480, Imaging.PixelFormat.Format32bppRgb)
        Dim ColorY As Integer
        If PictureProfile = 2 Then
            bitmap1.Dispose()
            bitmap1 = New Bitmap(imgDisplay.Image)
        End If

        ' Cursor outside the frame: nothing is drawn and imgProfile keeps its old picture.
        If XPos > 639 Or XPos < 1 Or YPos > 479 Or YPos < 0 Then
            bitmap1.Dispose()
            Exit Sub
        End If
        ' Lines are drawn only when the cursor depth lies strictly between CurrentDistanceMin and
        ' CurrentDistanceMax. Otherwise the blank bitmap, or the plain copy in mode 2, is shown.
        If frm_Monitor.depths(XPos + YPos * 640) > frm_Monitor.CurrentDistanceMin And frm_Monitor.depths(XPos + YPos * 640) < frm_Monitor.CurrentDistanceMax Then
            Try
                ' Horizontal pass: white line on row YPos, and for each column a two-pixel cyan
                ' point moved vertically by the depth difference. Example: cursor depth 1000,
                ' column depth 960, sensitivity 8 gives 40 * 0.125 = 5, so the point is 5 rows
                ' below the line.
                For i = 1 To 639
                    bitmap1.SetPixel(i, YPos, Color.White)
                    Dim var_Distanz = frm_Monitor.depths(i + YPos * 640) * 1
                    If var_Distanz > 0 Then
                        ColorY = frm_Monitor.depths(XPos + YPos * 640) * 1 - var_Distanz
                        ColorY = ColorY * (1 / ProfileSensibility)
                        ' Points whose offset would leave rows 1 to 478 are skipped so the second
                        ' pixel at +1 stays inside the bitmap.
                        If (YPos + ColorY) > 0 And (YPos + ColorY) < 479 Then
                            bitmap1.SetPixel(i, YPos + ColorY, Color.Cyan)
                            bitmap1.SetPixel(i, YPos + ColorY + 1, Color.Cyan)
                        End If
                    End If
                Next

                ' Vertical pass: white line in column XPos with red points moved horizontally by
                ' the same depth-difference rule.
                For j = 1 To 479
                    bitmap1.SetPixel(XPos, j, Color.White)
                    Dim var_Distanz = frm_Monitor.depths(XPos + j * 640) * 1
                    If var_Distanz > 0 Then
                        ColorY = frm_Monitor.depths(XPos + YPos * 640) * 1 - var_Distanz
                        ColorY = ColorY * (1 / ProfileSensibility)
                        If XPos + ColorY > 0 And XPos + ColorY < 639 Then
                            bitmap1.SetPixel(XPos + ColorY, j, Color.Red)
                            bitmap1.SetPixel(XPos + 1 + ColorY, j, Color.Red)
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try
        End If
        ' imgProfile shows only what this method draws, so the picture it replaces is released.
        If imgProfile.Image IsNot Nothing Then imgProfile.Image.Dispose()
        imgProfile.Image = bitmap1
        busy = False
    End Sub

    Private Sub imgProfile_Click(sender As Object, e As System.EventArgs) Handles imgProfile.Click
        If diet_insoles Then Exit Sub
        If btnStart.Enabled Then
            btnStart_Click(sender, e)
        Else
            btnPause_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Same mapping and readout as imgDisplay_MouseMove; while frm_Monitor is stopped the profile
    ''' is redrawn here, since the timer only redraws while it runs.
    ''' </summary>
    Private Sub imgProfile_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles imgProfile.MouseMove
        XPos = CInt(e.X / XFactor - XAdd)
        YPos = CInt(e.Y / YFactor - YAdd)
        If XPos > 0 And YPos < 480 And YPos >= 0 And XPos < 640 Then
            Try
                If frm_Monitor.depths(XPos + YPos * 640) > 0 Then
                    lblCoordinates.Text = (frm_Monitor.depths(XPos + YPos * 640) / 10).ToString("0.0") & " cm"
                    If frm_Monitor.isRunning = False Then Profil_Zeigen()
                Else
                    lblCoordinates.Text = ""
                End If
            Catch ex As Exception

            End Try
        Else
            lblCoordinates.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Each click advances 0 to 1 to 2 and back to 0; the redraw timer runs only in modes 1 and 2.
    ''' </summary>
    Private Sub btnProfile_Click(sender As System.Object, e As System.EventArgs) Handles btnProfile.Click
        btnReport.Tag = -1
        If PictureProfile = 0 Then
            PictureProfile = 1
            imgProfile.Visible = True
            btnProfile.BackColor = Color.GreenYellow
            timer.Enabled = True
        ElseIf PictureProfile = 1 Then
            PictureProfile = 2
            imgProfile.Visible = True
            btnProfile.BackColor = Color.Green
            timer.Enabled = True
        ElseIf PictureProfile = 2 Then
            PictureProfile = 0
            imgProfile.Visible = False
            btnProfile.BackColor = Color.Gainsboro
            timer.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Toggles the split view; Anzeige_Ausrichten must run after PictureMulti changes so the halves
    ''' and the mouse scale match the new layout.
    ''' </summary>
    Private Sub btnMulti_Click(sender As System.Object, e As System.EventArgs) Handles btnMulti.Click
        btnReport.Tag = -1
        If Not PictureMulti Then
            PictureMulti = True
            imgReal.Visible = True
            imgReal.Image = frm_Monitor.LivePicture

            Anzeige_Ausrichten()
            btnMulti.BackColor = Color.GreenYellow
        Else
            PictureMulti = False
            imgReal.Visible = False
            Anzeige_Ausrichten()
            btnMulti.BackColor = Color.Gainsboro
        End If
    End Sub

    Public Sub Monitor_Profile_Zeigen()
    End Sub

    ''' <summary>
    ''' Redraws the profile while frm_Monitor is running, so it follows the live depth data.
    ''' </summary>
    Private Sub timer_Tick(sender As Object, e As System.EventArgs) Handles timer.Tick
        If PictureProfile > 0 Then
            If frm_Monitor.isRunning Then Profil_Zeigen()
        End If
    End Sub

    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click
        btnReport.Tag = -1
        frm_Monitor.btnRecord_Click(sender, e)
    End Sub

    Private Sub imgReal_Click(sender As System.Object, e As System.EventArgs) Handles imgReal.Click
        If diet_insoles Then Exit Sub
        If btnStart.Enabled Then
            btnStart_Click(sender, e)
        Else
            btnPause_Click(sender, e)
        End If
    End Sub

    Private Sub TimerRestart_Disposed(sender As Object, e As System.EventArgs) Handles TimerRestart.Disposed

    End Sub

    ''' <summary>
    ''' Acts as the auto restart armed in btnPause_Click; it does nothing while a scan is already
    ''' running.
    ''' </summary>
    Private Sub TimerRestart_Tick(sender As Object, e As System.EventArgs) Handles TimerRestart.Tick
        If btnStart.Enabled Then
            btnStart_Click(sender, e)
        End If
    End Sub

    Private Sub TimerClipboard_Tick(sender As System.Object, e As System.EventArgs) Handles TimerClipboard.Tick
        Dim var_Clipboard As String
        Dim var_Kg As String
        Dim var_Hoehe As String, var_BMI As String
        Dim lng_Pos As Integer

        ' Countdown step, once per 1000 ms tick. With BMIReportAuto = 3 the button shows (3), then
        ' (2) and (1), and the report opens on the tick that reaches 0; with 0 it opens on the
        ' next tick.
        If (btnReport.Tag >= 0) And (Trim(btnReport.Tag) <> "") Then
            btnReport.Tag = Val(btnReport.Tag) - 1
            btnReport.Text = "Report" & vbCrLf & "(" & Trim(btnReport.Tag) & ")"
            If btnReport.Tag <= 0 Then
                btnReport.Text = "Report"
                btnReport.Tag = -1
                btnReport_Click(sender, e)
            End If
        End If

        ' Expects text with "BMI" after its first character and two "|" separators, as
        ' weight|height|BMI. The clipboard is cleared first so the same text is handled once.
        If Clipboard.ContainsText = True Then
            var_Clipboard = Clipboard.GetText
            If var_Clipboard.IndexOf("BMI") > 0 Then
                Clipboard.Clear()
                ' Unit labels are stripped before splitting. Example: "72.5 kg|1.80 m|22.4 BMI"
                ' gives weight "72.5", height "1.80" and BMI Val("22.4") formatted as "22.4". Text
                ' with fewer than two separators is dropped after the clipboard has been cleared.
                var_Clipboard = var_Clipboard.Replace("BMI", "")
                var_Clipboard = var_Clipboard.Replace("m", "")
                var_Clipboard = var_Clipboard.Replace("kg", "")
                lng_Pos = var_Clipboard.IndexOf("|")
                If lng_Pos < 0 Then Exit Sub
                var_Kg = Trim(var_Clipboard.Substring(0, lng_Pos))
                var_Clipboard = Trim(var_Clipboard.Substring(lng_Pos + 1, var_Clipboard.Length - lng_Pos - 1))
                lng_Pos = var_Clipboard.IndexOf("|")
                If lng_Pos < 0 Then Exit Sub
                var_Hoehe = Trim(var_Clipboard.Substring(0, lng_Pos))
                var_Clipboard = Trim(var_Clipboard.Substring(lng_Pos + 1, var_Clipboard.Length - lng_Pos - 1))
                var_BMI = Format(Val(var_Clipboard), "0.0")
                diet_bmi = var_BMI
                diet_height = var_Hoehe
                diet_kg = var_Kg
                lblClipboard.Text = var_Kg & "~" & var_Hoehe & "~" & var_BMI
                Dim lng_Report_Auto As Integer
                ' BMIReportAuto below 0, the default, only stores the values; 0 or more starts the
                ' countdown handled at the top of this method.
                lng_Report_Auto = INI_Read_Integer("Settings", "BMIReportAuto", -1)
                If lng_Report_Auto < 0 Then Exit Sub
                btnReport.Tag = lng_Report_Auto.ToString
                btnReport.Text = "Report" & vbCrLf & "(" & Trim(btnReport.Tag) & ")"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears any countdown before the modal report, then reloads the Flash movie once the dialog
    ''' closes.
    ''' </summary>
    Private Sub btnReport_Click(sender As System.Object, e As System.EventArgs) Handles btnReport.Click
        btnReport.Text = "Report"
        btnReport.Tag = -1
        frm_FlashReport.ShowDialog(Me)
        Flash_Laden()
    End Sub

    ''' <summary>
    ''' Runs on every Paint as well as after the report, so each repaint sets Movie again and calls
    ''' Play. The BMI movie replaces the default one when FullscreenBMIFlash is set; if the chosen
    ''' file is missing, Play is not called.
    ''' </summary>
    Private Sub Flash_Laden()
        If INI_Read_Boolean("Settings", "FullscreenShowFlash", True) Then
            If Flash.Visible = True Then
                Flash.Movie = Application.StartupPath & "\flashCI.swf"
                Dim FlashTemp As String
                If INI_Read_Boolean("Settings", "FullscreenBMIFlash", False) Then
                    FlashTemp = Application.StartupPath & "\flashBMI.swf"
                Else
                    FlashTemp = Application.StartupPath & "\flashCI.swf"
                End If
                If IO.File.Exists(FlashTemp) = True Then
                    Flash.Movie = FlashTemp
                    Flash.Play()
                End If
            End If
        End If
    End Sub

    Private Sub sbVideo_Scroll(sender As System.Object, e As System.EventArgs) Handles sbVideo.Scroll
        ' The scroll direction is reversed on frm_Monitor: with Minimum 0 and Maximum 100, a value
        ' of 30 here becomes 70 there.
        frm_Monitor.sbVideo.Value = sbVideo.Maximum + sbVideo.Minimum - sbVideo.Value
        ' In mode 0 the picture is refreshed through the image type 1 handler, which also copies
        ' LivePicture into imgDisplay.
        If frm_Monitor.mode = 0 Then
            btnImageType1_Click(sender, e)
        End If
    End Sub

    Private Sub btnAverage_Click(sender As System.Object, e As System.EventArgs) Handles btnAverage.Click
        frm_Monitor.btnAverage_Click(sender, e)
    End Sub

    Private Sub btnMin_Click(sender As System.Object, e As System.EventArgs) Handles btnMin.Click
        frm_Monitor.btnMin_Click(sender, e)
    End Sub

    Private Sub btnMax_Click(sender As System.Object, e As System.EventArgs) Handles btnMax.Click
        frm_Monitor.btnMax_Click(sender, e)
    End Sub
End Class
