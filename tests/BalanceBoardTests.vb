''' <summary>
''' Runs the monitor form against the balance-board stub with the INI section BalanceBoard set up.
''' Two tests point WIIMOTE_STANDIN_FILE at a text file of four kilogram readings, give the monitor
''' a camera that returns 800 at every pixel, start a scan and tick the board check box. The stub
''' rereads that file each time the state is asked for, so rewriting it mid-test changes the shown
''' weights. The tests cover the four sensors, the total, the centre of gravity, taring with Set0
''' and its reset, and a tare kept in the INI for a new monitor. A third test covers the message
''' when no board is found.
''' </summary>
Public Class BalanceBoardTests

    ''' <summary>
    ''' The environment variable is set for the whole process, so it also applies to any later test
    ''' that does not set it again.
    ''' </summary>
    Private Shared Function Board(ByVal kg As String) As String
        Dim values = Path.Combine(NewFolder(), "board.txt")
        File.WriteAllText(values, kg)
        Environment.SetEnvironmentVariable("WIIMOTE_STANDIN_FILE", values)
        Return values
    End Function

    Private Shared Function Shown(ByVal m As frm_Monitor) As String
        Return String.Join("|", m.lblBBTotal.Text, m.lblBBTL.Text, m.cog_horizental.Text, m.cog_vertikal.Text)
    End Function

    <Fact>
    Public Sub BalanceBoard_ShowsTheSensorsTotalAndCentreOfGravity_AndTares()
        OnUiThread(Sub()
                       WriteIni("[BalanceBoard]", "UseBalanceBoard=True")
                       Dim values = Board("0.5 0.5 0.5 0.5")
                       Camera(Function(x, y) 800)
                       Dim m = StartMonitor(NewFolder())
                       Assert.True(m.chkBalanceBoard.Visible)
                       StartScan(m)
                       m.chkBalanceBoard.Checked = True
                       Assert.True(m.BBConnected)
                       Assert.True(m.TabBalanceBoard.Visible)
                       Assert.True(WaitFor(Function() m.lblBBTotal.Text = "2.0"), Shown(m))
                       Assert.Equal("0.5", m.lblBBTL.Text)

                       m.TabBalanceBoard.SelectedTab = m.TabGrp3
                       m.Set0.PerformClick()
                       Assert.True(WaitFor(Function() m.lblBBTotal.Text = "0.0"), Shown(m))
                       ' A reading of 0.5 kg is stored as 50, and the 2.0 kg total as 200, so the
                       ' tare is kept in hundredths of a kilogram.
                       Assert.Equal("50", Trim(ReadIni("BalanceBoard", "CalibrationBR0")))
                       Assert.Equal("200", Trim(ReadIni("BalanceBoard", "CalibrationTT0")))

                       File.WriteAllText(values, "10.5 20 30 40")
                       ' Each new reading minus its 0.5 kg tare gives 10.0, 19.5, 29.5 and 39.5,
                       ' and 100.5 minus the 2.0 total gives 98.5. The centre-of-gravity figures
                       ' match (right − left) / total × 50, which gives 19.5 / 98.5 × 50 ≈ 9.9,
                       ' and (back − front) / total × 50, which gives 39.5 / 98.5 × 50 ≈ 20.1.
                       Assert.True(WaitFor(Function() m.lblBBTotal.Text = "98.5"), Shown(m))
                       Assert.Equal({"10.0", "19.5", "29.5", "39.5"}, {m.lblBBTL.Text, m.lblBBTR.Text, m.lblBBBL.Text, m.lblBBBR.Text})
                       ' left 39.5 kg, right 59 kg; front 29.5 kg, back 69 kg
                       Assert.Equal("9.9", m.cog_horizental.Text)
                       Assert.Equal("20.1", m.cog_vertikal.Text)

                       ' After the reset, the raw sum 10.5 + 20 + 30 + 40 = 100.5 shows again.
                       m.Set0_Reset.PerformClick()
                       Assert.True(WaitFor(Function() m.lblBBTotal.Text = "100.5"), Shown(m))
                       Assert.Equal("0", Trim(ReadIni("BalanceBoard", "CalibrationBR0")))
                   End Sub)
    End Sub

    <Fact>
    Public Sub BalanceBoard_TareIsKeptOverARestart()
        OnUiThread(Sub()
                       ' The space after each "=" is written on purpose. A tare of 150 (1.5 kg)
                       ' taken from 2.5 kg on the top-left sensor leaves 1.0 kg for that sensor
                       ' and for the total.
                       WriteIni("[BalanceBoard]", "UseBalanceBoard=True", "CalibrationTL0= 150", "CalibrationTT0= 150")
                       Board("2.5 0 0 0")
                       Camera(Function(x, y) 800)
                       Dim m = StartMonitor(NewFolder())
                       StartScan(m)
                       m.chkBalanceBoard.Checked = True
                       Assert.True(WaitFor(Function() m.lblBBTL.Text = "1.0"), Shown(m))
                       Assert.Equal("1.0", m.lblBBTotal.Text)
                   End Sub)
    End Sub

    <Fact>
    Public Sub BalanceBoard_NotFound_SaysSoAndStaysUnconnected()
        OnUiThread(Sub()
                       WriteIni("[BalanceBoard]", "UseBalanceBoard=True")
                       Dim m = StartMonitor(NewFolder())
                       ' The not-found message is answered with OK while the check box is ticked,
                       ' and the board must stay unconnected afterwards.
                       Using New Answers(Press("OK"))
                           m.chkBalanceBoard.Checked = True
                       End Using
                       Assert.False(m.BBConnected)
                   End Sub)
    End Sub

End Class
