Imports BodyScanK.INI.bas_INI_Function

''' <summary>
''' Reads and writes BodyScanK.ini in Folder through the INI_Read and INI_Write helpers; where a
''' test needs set lines, WriteIni puts them into the file first.
''' </summary>
Public Class IniTests

    <Fact>
    Public Sub Ini_MissingFileSectionOrKeyGivesTheDefault()
        OnUiThread(Sub()
                       Assert.Equal("none", INI_Read_String("Settings", "ExportPath", "none"))
                       Assert.Equal(7, INI_Read_Integer("Display", "Display", 7))
                       Assert.True(INI_Read_Boolean("Settings", "NearMode", True))
                       WriteIni("[Settings]", "AutoEnd=False")
                       ' A file that has a Settings section but no SmoothCount key still yields
                       ' the default.
                       Assert.Equal(4, INI_Read_Integer("Settings", "SmoothCount", 4))
                       Assert.Equal(4, INI_Read_Integer("Video", "SmoothCount", 4))
                   End Sub)
    End Sub

    <Fact>
    Public Sub Ini_WriteReplacesTheKeyInPlaceAndKeepsEveryOtherLine()
        OnUiThread(Sub()
                       WriteIni("; scanner", "[Settings]", "AutoEnd=False", "", "[Distance]", "DistanceLowUser=700")
                       ' Section and key match whatever their case. The line is replaced where it
                       ' stands and takes the key as written, AUTOEND.
                       INI_Write_String("settings", "AUTOEND", "True")
                       ' A new key goes after the last line of its existing section.
                       INI_Write_String("Distance", "DistanceHighUser", "1200")
                       ' A missing section is added at the end of the file together with its key.
                       INI_Write_Boolean("Video", "Mirror", True)
                       Assert.Equal({"; scanner", "[Settings]", "AUTOEND=True", "", "[Distance]", "DistanceLowUser=700", "DistanceHighUser=1200", "[Video]", "Mirror=True"},
                                    File.ReadAllLines(Path.Combine(Folder, "BodyScanK.ini")))
                       Assert.Equal("True", INI_Read_String("SETTINGS", "autoend", ""))
                   End Sub)
    End Sub

    <Fact>
    Public Sub Ini_ReadsNumbersAndBooleansTheWayTheProgramWritesThem()
        OnUiThread(Sub()
                       ' Str puts a leading space before a positive number, and the integer read
                       ' still accepts the value as 123.
                       INI_Write_String("BalanceBoard", "CalibrationTL0", Str(1.23F * 100))
                       ' An enum converted to String is written as its number, 2 for Maximized.
                       INI_Write_String("DisplayMonitor", "WindowState", FormWindowState.Maximized)
                       INI_Write_String("Display", "Display", "abc")
                       WriteIni(File.ReadAllLines(Path.Combine(Folder, "BodyScanK.ini")).Concat({"[Flags]", "One=1", "Zero=0", "Word=yes"}).ToArray())
                       Assert.Equal(123, INI_Read_Integer("BalanceBoard", "CalibrationTL0", 0))
                       Assert.Equal(2, INI_Read_Integer("DisplayMonitor", "WindowState", 0))
                       Assert.Equal(7, INI_Read_Integer("Display", "Display", 7))
                       Assert.True(INI_Read_Boolean("Flags", "One", False))
                       Assert.False(INI_Read_Boolean("Flags", "Zero", True))
                       ' A word that is neither 1 nor 0 gives True here, which is also the default
                       ' passed in.
                       Assert.True(INI_Read_Boolean("Flags", "Word", True))
                   End Sub)
    End Sub

End Class
