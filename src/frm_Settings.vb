''' <summary>
''' A settings dialog that copies stored INI values into its controls when it loads, and writes them
''' back when Save is pressed. Cancel only closes the form. Each read passes a default that is used
''' when the key is absent. The smoothing check box differs from the rest: it writes its key and
''' sets a shared flag as soon as it changes, so that choice stays stored even when the dialog is
''' cancelled. Export quality and frame rate are stored as small integers that map onto groups of
''' radio buttons.
''' </summary>
Public Class frm_Settings
    ''' <summary>
    ''' Nothing is written here, but a smoothing change made while the dialog was open has already
    ''' been saved by its own handler.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub
    ''' <summary>
    ''' Integer results assigned to Text properties are turned into strings by Visual Basic's
    ''' implicit conversion. The third argument of each read is the fallback used for a missing key.
    ''' </summary>
    Private Sub frm_Settings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' === Kinect  
        chkAutoMeasureStart.Checked = BodyScanK.INI.bas_INI_Function.INI_Read_Boolean("Settings", "AutoMeasureStart", False)
        chkAutoProgramEnd.Checked = BodyScanK.INI.bas_INI_Function.INI_Read_Boolean("Settings", "AutoEnd", True)
        chkAutoPLY.Checked = BodyScanK.INI.bas_INI_Function.INI_Read_Boolean("Settings", "AutoDisplayPLY", True)
        chkPLYtoClient.Checked = BodyScanK.INI.bas_INI_Function.INI_Read_Boolean("Settings", "CheckPLYtoClient", True)
        chkSaveR3D.Checked = BodyScanK.INI.bas_INI_Function.INI_Read_Boolean("Settings", "CheckSaveR3D", True)
        chkSaveNote.Checked = BodyScanK.INI.bas_INI_Function.INI_Read_Boolean("Settings", "CheckSaveNote", True)
        chkMultiMeasurement.Checked = BodyScanK.INI.bas_INI_Function.INI_Read_Boolean("Settings", "MultiMeasurement", False)
        chkExpertDisplay.Checked = BodyScanK.INI.bas_INI_Function.INI_Read_Boolean("Settings", "ExpertDisplay", False)

        txtDistanceMin1.Text = BodyScanK.INI.bas_INI_Function.INI_Read_Integer("Distance", "DistanceLowSet1", 75)
        txtDistanceMin2.Text = BodyScanK.INI.bas_INI_Function.INI_Read_Integer("Distance", "DistanceLowSet2", 75)

        txtDistanceMax1.Text = BodyScanK.INI.bas_INI_Function.INI_Read_Integer("Distance", "DistanceHighSet1", 100)
        txtDistanceMax2.Text = BodyScanK.INI.bas_INI_Function.INI_Read_Integer("Distance", "DistanceHighSet2", 150)

        ' A stored value outside the track bar's Minimum to Maximum range makes this assignment
        ' throw, and the rest of the load then does not run.
        trkProfile.Value = BodyScanK.INI.bas_INI_Function.INI_Read_Integer("Display", "ProfileSensibility", 8)
        ' The same applies here: an index outside the combo box's item range throws, while -1
        ' clears the selection.
        cmbUnits.SelectedIndex = BodyScanK.INI.bas_INI_Function.INI_Read_Integer("Distance", "Units", 0)
        ' Assigning Checked raises CheckedChanged if the value differs from the designer state.
        ' That handler then writes UseSmoothing back and sets the shared flag while the form is
        ' still loading.
        chkUseSmoothing.Checked = BodyScanK.INI.bas_INI_Function.INI_Read_Boolean("Settings", "UseSmoothing", False)
        txtSmoothCount.Text = BodyScanK.INI.bas_INI_Function.INI_Read_Integer("Settings", "SmoothCount", 4)
        chkShowAdvanceVollbild.Checked = BodyScanK.INI.bas_INI_Function.INI_Read_Boolean("Settings", "AdvanceFullscreenFunctions", True)
        chkShowFlash.Checked = BodyScanK.INI.bas_INI_Function.INI_Read_Boolean("Settings", "FullscreenShowFlash", True)
        chkFlash.Checked = BodyScanK.INI.bas_INI_Function.INI_Read_Boolean("Settings", "FullscreenBMIFlash", False)
        txtAutoStart.Text = BodyScanK.INI.bas_INI_Function.INI_Read_Integer("Settings", "AutoReStart", 0)
        txtAutoBMIReport.Text = BodyScanK.INI.bas_INI_Function.INI_Read_Integer("Settings", "BMIReportAuto", -1)
        txtAutoBMIDisplay.Text = BodyScanK.INI.bas_INI_Function.INI_Read_Integer("Settings", "BMIReportDisplay", -1)
        txtPromille.Text = BodyScanK.INI.bas_INI_Function.INI_Read_Integer("Settings", "BMIReportPromille", 20)
        chkMirror.Checked = BodyScanK.INI.bas_INI_Function.INI_Read_Boolean("Settings", "DisplayMirror", True)
        chkFlip.Checked = BodyScanK.INI.bas_INI_Function.INI_Read_Boolean("Settings", "DisplayFlip", False)
        ' The stored index maps to a radio button: 0 selects 100, 1 selects 50 and 2 selects 25.
        ' With the default of 1, the 50 button is checked. Any other number matches no case, and
        ' the buttons keep their designer state.
        Dim Save_Quality As Integer = BodyScanK.INI.bas_INI_Function.INI_Read_Integer("Settings", "ExportQuality", 1)

        Select Case Save_Quality
            Case 0
                rdo_Quality_100.Checked = True
            Case 1
                rdo_Quality_50.Checked = True
            Case 2
                rdo_Quality_25.Checked = True
        End Select

        chkUseBalanceBoard.Checked = BodyScanK.INI.bas_INI_Function.INI_Read_Boolean("BalanceBoard", "UseBalanceBoard", False)
        cog_Sensibility.Text = BodyScanK.INI.bas_INI_Function.INI_Read_Integer("BalanceBoard", "cogSensibility", 250)

        ' === Video
        txtRecordTime.Text = BodyScanK.INI.bas_INI_Function.INI_Read_Integer("Video", "RecordTime", 10)
        ' The frame rate setting is stored one-based and shifted here to a zero-based case. A
        ' stored 1 becomes 0 and checks btn30fps, 2 checks btn15FPS, and 3 checks btn75FPS. A
        ' stored 0 or 4 matches nothing.
        Dim FPS As Integer = BodyScanK.INI.bas_INI_Function.INI_Read_Integer("Video", "FPS", 1) - 1

        Select Case FPS
            Case 0
                btn30fps.Checked = True
            Case 1
                btn15FPS.Checked = True
            Case 2
                btn75FPS.Checked = True
        End Select

        ' === Speeding
        chkSpeed.Checked = BodyScanK.INI.bas_INI_Function.INI_Read_Boolean("Settings", "SpeedUp", False)
        chkNearMode.Checked = BodyScanK.INI.bas_INI_Function.INI_Read_Boolean("Settings", "NearMode", True)

        chkUseCombine.Checked = BodyScanK.INI.bas_INI_Function.INI_Read_Boolean("Combine", "UseCombine", False)
        txtCombineXFaktor.Text = BodyScanK.INI.bas_INI_Function.INI_Read_Integer("Combine", "XFactor", 100)
        txtCombineYFaktor.Text = BodyScanK.INI.bas_INI_Function.INI_Read_Integer("Combine", "YFactor", 100)

        txtFrameReadyLoop.Text = BodyScanK.INI.bas_INI_Function.INI_Read_Integer("SpeedLoop", "FrameReady", 4)
        txtDepthsLoop.Text = BodyScanK.INI.bas_INI_Function.INI_Read_Integer("SpeedLoop", "Depths", 2)
        txtCombineLoop.Text = BodyScanK.INI.bas_INI_Function.INI_Read_Integer("SpeedLoop", "Combine", 3)
    End Sub
    ''' <summary>
    ''' Every control is written back under the same section and key it was read from. Text boxes
    ''' are written exactly as typed, with no numeric check. UseSmoothing is not written here,
    ''' because its CheckedChanged handler already stores it.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' === Kinect 
        BodyScanK.INI.bas_INI_Function.INI_Write_Boolean("Settings", "AutoMeasureStart", chkAutoMeasureStart.Checked)
        ' === Einstellungen
        BodyScanK.INI.bas_INI_Function.INI_Write_Boolean("Settings", "AutoEnd", chkAutoProgramEnd.Checked)
        BodyScanK.INI.bas_INI_Function.INI_Write_Boolean("Settings", "AutoDisplayPLY", chkAutoPLY.Checked)
        BodyScanK.INI.bas_INI_Function.INI_Write_Boolean("Settings", "MultiMeasurement", chkMultiMeasurement.Checked)
        BodyScanK.INI.bas_INI_Function.INI_Write_Boolean("Settings", "CheckPLYtoClient", chkPLYtoClient.Checked)
        BodyScanK.INI.bas_INI_Function.INI_Write_Boolean("Settings", "CheckSaveR3D", chkSaveR3D.Checked)
        BodyScanK.INI.bas_INI_Function.INI_Write_Boolean("Settings", "CheckSaveNote", chkSaveNote.Checked)
        BodyScanK.INI.bas_INI_Function.INI_Write_Boolean("Settings", "ExpertDisplay", chkExpertDisplay.Checked)
        BodyScanK.INI.bas_INI_Function.INI_Write_String("Distance", "DistanceLowSet1", txtDistanceMin1.Text)
        BodyScanK.INI.bas_INI_Function.INI_Write_String("Distance", "DistanceLowSet2", txtDistanceMin2.Text)
        BodyScanK.INI.bas_INI_Function.INI_Write_String("Distance", "DistanceHighSet1", txtDistanceMax1.Text)
        BodyScanK.INI.bas_INI_Function.INI_Write_String("Distance", "DistanceHighSet2", txtDistanceMax2.Text)
        ' The track bar value is stored as a string. The next statement reads it straight back
        ' into the control, with 8 as the fallback.
        BodyScanK.INI.bas_INI_Function.INI_Write_String("Display", "ProfileSensibility", trkProfile.Value.ToString)


        trkProfile.Value = BodyScanK.INI.bas_INI_Function.INI_Read_Integer("Display", "ProfileSensibility", 8)
        BodyScanK.INI.bas_INI_Function.INI_Write_String("Distance", "Units", cmbUnits.SelectedIndex.ToString)
        BodyScanK.INI.bas_INI_Function.INI_Write_String("Settings", "SmoothCount", txtSmoothCount.Text)
        BodyScanK.INI.bas_INI_Function.INI_Write_Boolean("Settings", "AdvanceFullscreenFunctions", chkShowAdvanceVollbild.Checked)
        BodyScanK.INI.bas_INI_Function.INI_Write_Boolean("Settings", "FullscreenShowFlash", chkShowFlash.Checked)
        BodyScanK.INI.bas_INI_Function.INI_Write_Boolean("Settings", "FullscreenBMIFlash", chkFlash.Checked)
        BodyScanK.INI.bas_INI_Function.INI_Write_String("Settings", "AutoReStart", txtAutoStart.Text)
        BodyScanK.INI.bas_INI_Function.INI_Write_String("Settings", "BMIReportAuto", txtAutoBMIReport.Text)
        BodyScanK.INI.bas_INI_Function.INI_Write_String("Settings", "BMIReportDisplay", txtAutoBMIDisplay.Text)
        BodyScanK.INI.bas_INI_Function.INI_Write_String("Settings", "BMIReportPromille", txtPromille.Text)
        BodyScanK.INI.bas_INI_Function.INI_Write_Boolean("Settings", "DisplayMirror", chkMirror.Checked)
        BodyScanK.INI.bas_INI_Function.INI_Write_Boolean("Settings", "DisplayFlip", chkFlip.Checked)

        ' Each later check overrides an earlier one. If no button is checked, 0 is written, which
        ' the load maps to the 100 button.
        Dim Save_Quality As Integer = 0
        If rdo_Quality_100.Checked = True Then
            Save_Quality = 0
        End If
        If rdo_Quality_50.Checked = True Then
            Save_Quality = 1
        End If
        If rdo_Quality_25.Checked = True Then
            Save_Quality = 2
        End If
        BodyScanK.INI.bas_INI_Function.INI_Write_String("Settings", "ExportQuality", Save_Quality.ToString)

        BodyScanK.INI.bas_INI_Function.INI_Write_Boolean("BalanceBoard", "UseBalanceBoard", chkUseBalanceBoard.Checked)
        BodyScanK.INI.bas_INI_Function.INI_Write_String("BalanceBoard", "cogSensibility", cog_Sensibility.Text)

        ' === Video
        BodyScanK.INI.bas_INI_Function.INI_Write_String("Video", "RecordTime", txtRecordTime.Text)
        ' The value written runs 1 to 3, which matches the minus one on load. If none of the three
        ' buttons is checked, the stored value is written back as it stands.
        Dim FPS As Integer = BodyScanK.INI.bas_INI_Function.INI_Read_Integer("Video", "FPS", 1)
        If btn30fps.Checked = True Then
            FPS = 1
        End If
        If btn15FPS.Checked = True Then
            FPS = 2
        End If
        If btn75FPS.Checked = True Then
            FPS = 3
        End If
        ' Together with the read above, this keeps the key's previous value when the user has left
        ' all three frame rate buttons unchecked.
        BodyScanK.INI.bas_INI_Function.INI_Write_String("Video", "FPS", FPS.ToString)

        BodyScanK.INI.bas_INI_Function.INI_Write_Boolean("Settings", "SpeedUp", chkSpeed.Checked)
        BodyScanK.INI.bas_INI_Function.INI_Write_Boolean("Settings", "NearMode", chkNearMode.Checked)

        BodyScanK.INI.bas_INI_Function.INI_Write_Boolean("Combine", "UseCombine", chkUseCombine.Checked)
        BodyScanK.INI.bas_INI_Function.INI_Write_String("Combine", "XFactor", txtCombineXFaktor.Text)
        BodyScanK.INI.bas_INI_Function.INI_Write_String("Combine", "YFactor", txtCombineYFaktor.Text)

        BodyScanK.INI.bas_INI_Function.INI_Write_String("SpeedLoop", "FrameReady", txtFrameReadyLoop.Text)
        BodyScanK.INI.bas_INI_Function.INI_Write_String("SpeedLoop", "Depths", txtDepthsLoop.Text)
        BodyScanK.INI.bas_INI_Function.INI_Write_String("SpeedLoop", "Combine", txtCombineLoop.Text)
        ' The form closes only after every write has been issued. A throw from any write above
        ' leaves the dialog open, with only the earlier keys written.
        Close()
    End Sub

    ''' <summary>
    ''' The key is written immediately and independently of Save and Cancel. The shared
    ''' Renrotor.bas_Function.UseSmoothing flag is also updated, so other code reading it sees the
    ''' new state at once, without waiting for the dialog to close.
    ''' </summary>
    Private Sub chkUseSmoothing_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseSmoothing.CheckedChanged
        BodyScanK.INI.bas_INI_Function.INI_Write_Boolean("Settings", "UseSmoothing", chkUseSmoothing.Checked)
        Renrotor.bas_Function.UseSmoothing = chkUseSmoothing.Checked
    End Sub

    ''' <summary>
    ''' The PLY viewer settings form opens modally, and this dialog waits until it is closed.
    ''' </summary>
    Private Sub btn_PLYViewerSettings_Click(sender As System.Object, e As System.EventArgs) Handles btn_PLYViewerSettings.Click
        frm_SettingsPLY.ShowDialog()
    End Sub
End Class
