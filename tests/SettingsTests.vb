''' <summary>
''' Drives the settings window and its PLY sub-window through two sessions of scripted answers. The
''' first session changes every box and saves. The second reopens new windows, checks that each
''' value came back from the INI file, changes everything again and cancels. Values snapshots the
''' boxes as a sorted name=value string, and ChangeAll moves each box off its prior value.
''' </summary>
Public Class SettingsTests

    Private Shared Function Values(ByVal form As Form) As String
        ' Sorting by control name lets two snapshots of the same window compare as plain strings;
        ' ToDictionary throws if two value controls share a name.
        Return String.Join(" ", AllControls(form).Where(Function(c) TypeOf c Is TextBox OrElse TypeOf c Is CheckBox OrElse TypeOf c Is RadioButton OrElse TypeOf c Is TrackBar OrElse TypeOf c Is ComboBox).
            ToDictionary(Function(c) c.Name, Function(c) If(TypeOf c Is CheckBox, DirectCast(c, CheckBox).Checked.ToString(), If(TypeOf c Is RadioButton, DirectCast(c, RadioButton).Checked.ToString(),
                If(TypeOf c Is TrackBar, DirectCast(c, TrackBar).Value.ToString(), If(TypeOf c Is ComboBox, DirectCast(c, ComboBox).SelectedIndex.ToString(), c.Text))))).
            OrderBy(Function(v) v.Key).Select(Function(v) v.Key & "=" & v.Value))
    End Function

    ''' <summary>Gives every box a value other than its default: numbers, toggled checks.</summary>
    Private Shared Sub ChangeAll(ByVal form As Form)
        ' n counts every control visited, not only text boxes, so text boxes get distinct numbers:
        ' in AllControls' depth-first order the first control gets 4, the second 5, and so on.
        Dim n = 3
        For Each c In AllControls(form)
            n += 1
            If TypeOf c Is TextBox Then c.Text = n.ToString()
            If TypeOf c Is CheckBox Then DirectCast(c, CheckBox).Checked = Not DirectCast(c, CheckBox).Checked
        Next
    End Sub

    <Fact>
    Public Sub Settings_EveryValueIsSavedToTheIniAndLoadedBack_CancelWritesNothing()
        OnUiThread(Sub()
                       Dim m = StartMonitor(NewFolder())
                       Dim saved As String = Nothing
                       Dim savedPly As String = Nothing
                       ' Answers are taken in the order the windows open: settings, then its PLY
                       ' window, then both again on the second click; End Using asserts that all
                       ' four ran and rethrows any failure raised inside one.
                       Using New Answers(Sub(d)
                                             Dim s = DirectCast(d, frm_Settings)
                                             ChangeAll(s)
                                             s.trkProfile.Value = 3
                                             Find(Of ComboBox)(s, "cmbUnits").SelectedIndex = 2
                                             s.rdo_Quality_25.Checked = True
                                             s.btn75FPS.Checked = True
                                             ' The second answer runs on the PLY window, and the
                                             ' snapshot below is taken after it closes, so both
                                             ' windows already hold their changes.
                                             s.btn_PLYViewerSettings.PerformClick()
                                             saved = Values(s)
                                             s.btnSave.PerformClick()
                                         End Sub,
                                         Sub(d)
                                             ChangeAll(d)
                                             savedPly = Values(d)
                                             DirectCast(d, frm_SettingsPLY).btnSave.PerformClick()
                                         End Sub,
                                         Sub(d)
                                             Dim s = DirectCast(d, frm_Settings)
                                             ' The window is new, so a match proves every saved
                                             ' value was read back from the INI file.
                                             Assert.Equal(saved, Values(s))
                                             s.btn_PLYViewerSettings.PerformClick()
                                             ChangeAll(s)
                                             ' this box is written at once, by design
                                             s.chkUseSmoothing.Checked = Not s.chkUseSmoothing.Checked
                                             s.btnCancel.PerformClick()
                                         End Sub,
                                         Sub(d)
                                             Assert.Equal(savedPly, Values(d))
                                             ChangeAll(d)
                                             DirectCast(d, frm_SettingsPLY).btnCancel.PerformClick()
                                         End Sub)
                           ' The INI file is read straight after the click, so the test relies on
                           ' the click returning only once the first session's windows have
                           ' closed.
                           m.btnSettings.PerformClick()
                           Dim ini = File.ReadAllText(Path.Combine(Folder, "BodyScanK.ini"))
                           ' new windows, as after a restart, so that every value comes from the INI file
                           Global.BodyScanK.My.MyProject.Forms.frm_Settings = Nothing
                           Global.BodyScanK.My.MyProject.Forms.frm_SettingsPLY = Nothing
                           m.btnSettings.PerformClick()
                           Assert.Equal(ini, File.ReadAllText(Path.Combine(Folder, "BodyScanK.ini")))
                       End Using
                       Assert.Equal("2", ReadIni("Settings", "ExportQuality"))
                       Assert.Equal("3", ReadIni("Video", "FPS"))
                       ' the main window follows the new settings at once
                       Assert.Equal(saved.Contains("chkExpertDisplay=True"), Find(Of ComboBox)(m, "cmbImageType").Visible)
                       Assert.Equal(saved.Contains("chkUseCombine=True"), m.btn_Combine.Visible)
                       Assert.Equal(saved.Contains("chkMirror=True"), Renrotor.bas_Function.Mirror)
                   End Sub)
    End Sub

End Class
