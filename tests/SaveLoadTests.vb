Imports BodyScanK.Renrotor

''' <summary>
''' Round trips of scans: saved through the monitor, the record form and the file routines, then
''' loaded back.
''' </summary>
Public Class SaveLoadTests

    <Fact>
    Public Sub SaveScan_ThenLoadIt_GivesBackDepthsBoundsAndPhotos()
        OnUiThread(Sub()
                       Dim export = NewFolder()
                       WriteIni("[Settings]", "ExportPath=" & export)
                       ' Depth 600 + x + y varies per pixel, so any shifted or reordered cell
                       ' would fail the comparison.
                       Dim frames = Camera(Function(x, y) 600 + x + y, Color.Orange)
                       Dim m = StartMonitor(NewFolder())
                       StartScan(m)
                       Dim low = Find(Of TrackBar)(m, "trkMinDistance"), high = Find(Of TrackBar)(m, "trkMaxDistance")
                       ' Bounds saved as 650 and 950 are changed to 700 and 800 before loading, so
                       ' reading back 650 and 950 proves they come from the file.
                       low.Value = 650
                       high.Value = 950
                       ' The typed name "scan" gives scan.r3d, scan1.jpg and scan2.jpg in the
                       ' export path.
                       Using New Answers(Press("OK"), Press("OK", typed:="scan"))
                           m.btnSave.PerformClick()
                       End Using
                       Dim saved = m.depths
                       For Each name In {"scan.r3d", "scan1.jpg", "scan2.jpg"}
                           Assert.True(File.Exists(export & name), name)
                       Next

                       low.Value = 700
                       high.Value = 800
                       ' Loaded while the live picture of something else runs.
                       WriteDepthFrame(frames, "frame", Function(x, y) 900)
                       WriteColorFrame(frames, "frame", Color.Blue)
                       StartScan(m)
                       Dim photo = m.LivePicture
                       Using New Answers(Press("Open", typed:=export & "scan.r3d"))
                           m.btnLoad.PerformClick()
                       End Using
                       Pump(300)
                       ' The loaded array may be longer, so only the first saved.Length values are
                       ' compared.
                       Assert.Equal(saved, m.depths.Take(saved.Length))
                       Assert.Equal(650, low.Value)
                       Assert.Equal(950, high.Value)
                       Assert.NotSame(photo, m.LivePicture)
                       ' Green 165 of orange, allowing for JPEG loss; the blue live frame would
                       ' fail this.
                       Assert.InRange(New Bitmap(m.LivePicture).GetPixel(320, 240).G, 140, 190)
                       Assert.Equal(New Bitmap(export & "scan2.jpg").GetPixel(320, 240), New Bitmap(m.imgDisplay.Image).GetPixel(320, 240))
                       m.btnImageType1.PerformClick()
                       Assert.Same(m.LivePicture, m.imgDisplay.Image)
                       Assert.NotEqual(Imaging.PixelFormat.Format24bppRgb, m.imgDisplay.Image.PixelFormat)   ' Mono shows no 24-bit bitmap
                   End Sub)
    End Sub

    <Fact>
    Public Sub LoadMode_LoadsTheScanSavedToTheClientAtOnce()
        Dim client = NewFolder()
        Dim saved() As Short = Nothing
        OnUiThread(Sub()
                       WriteIni("[Distance]", "DistanceLowUser=650", "DistanceHighUser=950")
                       Camera(Function(x, y) 600 + x + y, Color.Orange)
                       Dim m = StartMonitor(client)
                       StartScan(m)
                       saved = m.depths
                       Dim failure As Exception = Nothing
                       ' BeginInvoke runs the click once the record form's message loop is up; an
                       ' exception from it is kept in failure so the test can assert on it after
                       ' the form closes.
                       Using New Answers(Sub(d) d.BeginInvoke(Sub()
                                                                  Try
                                                                      DirectCast(d, frm_Record).btnSaveR3D.PerformClick()
                                                                  Catch ex As Exception
                                                                      failure = ex
                                                                  End Try
                                                                  d.Close()
                                                              End Sub))
                           m.btnRecord.PerformClick()
                       End Using
                       Assert.Null(failure)
                   End Sub)
        OnUiThread(Sub()
                       ' A fresh monitor started with this argument loads the scan saved to the
                       ' client without any click.
                       Dim m = StartMonitor(client, "bodyscanload")
                       Assert.Equal(saved, m.depths.Take(saved.Length))
                       Assert.Equal(650, Find(Of TrackBar)(m, "trkMinDistance").Value)
                       Assert.Equal(950, Find(Of TrackBar)(m, "trkMaxDistance").Value)
                       Assert.InRange(New Bitmap(m.LivePicture).GetPixel(320, 240).G, 140, 190)
                       Assert.Equal(New Bitmap(client & "1_7_P2.jpg").GetPixel(320, 240), New Bitmap(m.imgDisplay.Image).GetPixel(320, 240))
                   End Sub)
    End Sub

    <Fact>
    Public Sub CompareSave_CompareLoad_GiveBackTheDepthsAndBounds()
        OnUiThread(Sub()
                       Dim file = NewFolder() & "scan.r3d"
                       ' Values i Mod 3000 run 0..2999, so index 1234 holds 1234.
                       Dim field(640 * 480 - 1) As Short
                       For i = 0 To field.Length - 1
                           field(i) = CShort(i Mod 3000)
                       Next
                       Dim bar As New ProgressBar
                       ' Bounds passed as 7000 and 9500 come back as 700 and 950.
                       Assert.True(bas_Function.CompareSave(field, 7000, 9500, file, bar))

                       Dim loaded = DirectCast(bas_Function.CompareLoad(file, 100, bar), Short())
                       Assert.Equal(field, loaded.Take(field.Length))
                       Assert.Equal(700S, bas_Function.ExportMinZ)
                       Assert.Equal(950S, bas_Function.ExportMaxZ)
                       ' Loading with 50 instead of 100 halves each value: 1234 becomes 617.
                       Dim half = DirectCast(bas_Function.CompareLoad(file, 50, bar), Short())
                       Assert.Equal(617S, half(1234))
                   End Sub)
    End Sub

    <Fact>
    Public Sub FindeNaechsteNummer_FollowsTheHighestPhotoTheProgramWrote()
        OnUiThread(Sub()
                       Dim client = NewFolder()
                       ' An empty folder gives 1.
                       Assert.Equal(1, bas_Function.Finde_Naechste_Nummer(client))
                       ' Only the _0_P.jpg names count: 12 beats 3 numerically, not as text,
                       ' giving 13, while 40 and 50 are ignored.
                       For Each name In {"1_3_0_P.jpg", "1_12_0_P.jpg", "1_40_1_P.jpg", "1_50_P.dat"}
                           File.WriteAllText(client & name, "")
                       Next
                       Assert.Equal(13, bas_Function.Finde_Naechste_Nummer(client))
                       ' A path without a trailing separator gives the same result.
                       Assert.Equal(13, bas_Function.Finde_Naechste_Nummer(client.TrimEnd(Path.DirectorySeparatorChar)))
                   End Sub)
    End Sub

End Class
