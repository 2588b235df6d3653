Imports System.Reflection

''' <summary>
''' Covers the record form opened from the monitor: the snapshot it receives, the client files its
''' save writes, its PLY export and converter calls, its thumbnails and the Measure3D grid.
''' </summary>
Public Class RecordTests

    ''' <summary>
    ''' Camera frame: no reading in the top 50 rows, 1200 mm (beyond the 600..1000 range) in the next
    ''' 50, then 700 mm left and 1000 mm right, which the mirror turns into 1000 left and 700 right.
    ''' </summary>
    Private Shared ReadOnly Body As Func(Of Integer, Integer, Integer) = Function(x, y) If(y < 50, 0, If(y < 100, 1200, If(x < 320, 700, 1000)))

    <Fact>
    Public Sub DotKey_ShowsTheSnapshotInAModalRecordForm()
        OnUiThread(Sub()
                       Camera(Body, Color.Orange)
                       Dim m = StartMonitor(NewFolder())
                       StartScan(m)
                       Dim record As frm_Record = Nothing
                       ' The record form is modal, so the key press returns only once the handler
                       ' has closed it; the handler captures the form so the test can check
                       ' afterwards that it really opened.
                       Using New Answers(Sub(d)
                                             record = DirectCast(d, frm_Record)
                                             Assert.True(record.Modal)
                                             ' Same compares references, so the form must hold the
                                             ' monitor's own depth array, whatever the field name
                                             ' suggests.
                                             Assert.Same(m.depths, record.depthsCopy)
                                             ' 600 and 1000 are the range the Body frame is built
                                             ' around; the 1200 mm rows lie beyond it.
                                             Assert.Equal(600, record.MinDistance)
                                             Assert.Equal(1000, record.MaxDistance)
                                             Assert.Same(m.LivePicture, record.imgColor.Image)
                                             Assert.Same(m.imgDisplay.Image, record.imgDisplay.Image)
                                             Assert.Same(m.imgDisplay.Image, record.imgAnzeige.Image)
                                             ' Value 2 belongs to imgDisplay, as the thumbnail
                                             ' test shows by clicking it.
                                             Assert.Equal(2, record.DisplayPicture)
                                             ' Pixel (400, 200) is right of centre and below row
                                             ' 100, where the mirrored frame reads 700 mm.
                                             Dim current = DirectCast(record.imgCurrent.Image, Bitmap)
                                             ' 700 mm * 100 = 70000 = 1 * 65536 + 17 * 256 + 112, stored blue, green, red.
                                             Assert.Equal(Color.FromArgb(112, 17, 1).ToArgb(), current.GetPixel(400, 200).ToArgb())
                                             ' Row 50 holds 1200 mm, beyond the 1000 maximum, so
                                             ' the current picture leaves it black.
                                             Assert.Equal(Color.Black.ToArgb(), current.GetPixel(400, 50).ToArgb())
                                             record.Close()
                                         End Sub)
                           Raise(m, "OnKeyDown", New KeyEventArgs(Keys.OemPeriod))
                       End Using
                       Assert.NotNull(record)
                       ' Opening the snapshot leaves the live scan stopped.
                       Assert.False(m.isRunning)
                   End Sub)
    End Sub

    <Fact>
    Public Sub Save_WritesTheClientFiles_AndSavesR3DAndPlyWhenAsked()
        OnUiThread(Sub()
                       Dim client = NewFolder()
                       ' /bin/true exits at once, so any viewer launch during the save returns
                       ' without opening anything.
                       WriteIni("[Settings]", "MultiMeasurement=True", "[BalanceBoard]", "UseBalanceBoard=True", "[PLYSettings]", "PLYViewerEXE=/bin/true")
                       Dim prefill As String = Nothing
                       ' Answers go in order: the record form clicks save, the note dialog has its
                       ' prefilled text read and is confirmed with typed text, then the two Yes
                       ' answers go to the next two questions.
                       Dim m = Snapshot(client, Sub(r) r.btnSave.PerformClick(),
                                        Sub(note)
                                            prefill = Find(Of TextBox)(note, "TextBox").Text
                                            Press("OK", typed:="Knee left")(note)
                                        End Sub,
                                        Press("Yes"), Press("Yes"))
                       ' Header and cells are read as whitespace-separated tokens, so line endings
                       ' do not matter here.
                       Dim grid = Tokens(client & "1_7_P.dat")
                       ' 240 by 320 cells, then the nearest and farthest kept depths; the 0 and
                       ' 1200 readings fall outside 600..1000 and set neither bound.
                       Assert.Equal({"240", "320", "700", "1000"}, grid.Take(4))
                       ' 240 * 320 = 76800 cells plus the four header tokens.
                       Assert.Equal(240 * 320 + 4, grid.Length)
                       ' Orange has green 165; the range 140..190 leaves room for JPEG loss.
                       Using photo = New Bitmap(client & "1_7_0_P.jpg")
                           Assert.InRange(photo.GetPixel(320, 240).G, 140, 190)
                       End Using
                       Assert.True(File.Exists(client & "1_7_1_P.jpg"))
                       ' With the balance board on, the note starts with "Front: " and the board
                       ' label's text.
                       Assert.StartsWith("Front: " & Find(Of Label)(m, "lblBBTL").Text, prefill)
                       Assert.Equal("Knee left", File.ReadAllText(client & "1_7_Note.txt").TrimEnd())
                       ' The answer file goes to the shared Folder, not to the client folder.
                       Assert.True(File.Exists(Path.Combine(Folder, "BodyScanXAnswer.txt")))
                       For Each name In {"1_7_P.r3d", "1_7_P1.jpg", "1_7_P2.jpg"}
                           Assert.True(File.Exists(client & name), name)
                       Next
                       ' A PLY file opens with the word "ply".
                       Assert.StartsWith("ply", File.ReadAllText(client & "1_7_P.ply"))
                       ' After saving recordset 7, the label moves on to 8.
                       Assert.Equal("8", m.lblRecordsetNumber.Text)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ExportPly_WritesBothPlyFilesAndOpensEachInTheViewer()
        OnUiThread(Sub()
                       Dim plyFolder = NewFolder()
                       ' The viewer path is given without a trailing separator, yet the export
                       ' appears at plyFolder & "PLYViewer.ply", so the separator gets added back
                       ' when the path is joined.
                       WriteIni("[PLYSettings]", "PLYViewerEXE=" & Recorder(plyFolder), "PLYViewerPath=" & plyFolder.TrimEnd(Path.DirectorySeparatorChar))
                       Dim plain As String = Nothing, coloured As String = Nothing, shown As Color
                       Snapshot(NewFolder(), Sub(r)
                                                 ' Captured before exporting: the displayed colour at
                                                 ' the first exported point, which the coloured
                                                 ' export must repeat.
                                                 shown = New Bitmap(r.imgAnzeige.Image).GetPixel(0, 100)
                                                 r.btnExportPLY.PerformClick()
                                                 ' Both buttons write the same PLYViewer.ply, so each
                                                 ' result is read right after its click.
                                                 plain = File.ReadAllText(plyFolder & "PLYViewer.ply")
                                                 r.btnExportNOMODIFY.PerformClick()
                                                 coloured = File.ReadAllText(plyFolder & "PLYViewer.ply")
                                             End Sub)
                       ' The first point is x 0, y 100 at 1000 mm, offset from the centre (320, 240):
                       ' (0 - 320) * 990 * 0.0021, flipped, and (240 - 100) * 990 * 0.0021.
                       Assert.Contains("element vertex 243200" & vbCrLf, plain)
                       ' The plain export writes three tab-separated coordinates per vertex; the
                       ' first vertex being at row 100 confirms the dropped rows.
                       Assert.Contains("end_header" & vbCrLf & "665" & vbTab & "291" & vbTab & "1000" & vbCrLf, plain)
                       ' The coloured export adds red, green and blue after the coordinates, and
                       ' its header ends with the blue property.
                       Assert.Contains("property uchar blue" & vbCrLf & "end_header" & vbCrLf & String.Join(vbTab, 665, 291, 1000, shown.R, shown.G, shown.B) & vbCrLf, coloured)
                       Dim ply = plyFolder & "PLYViewer.ply"
                       ' The viewer ran once per export, each time with the PLY path as its only
                       ' argument.
                       Assert.Equal({ply, ply}, Arguments(plyFolder))
                   End Sub)
    End Sub

    <Fact>
    Public Sub Convert_RunsTheServerWithItsArguments_ThenTheViewerOnItsOutput()
        OnUiThread(Sub()
                       Dim plyFolder = NewFolder()
                       Dim script = Recorder(plyFolder)
                       ' One recording script serves as both viewer and server, so args.txt lists
                       ' every call in the order made.
                       WriteIni("[PLYSettings]", "PLYViewerEXE=" & script, "PLYViewerPath=" & plyFolder.TrimEnd(Path.DirectorySeparatorChar), "PLYServerEXE=" & script,
                                "PLYServerScript=clean.mlx", "PLYServerExport=out.stl", "PLYServerExportParameter=vn")
                       Snapshot(NewFolder(), Sub(r)
                                                 r.btnExportPLY.PerformClick()
                                                 r.btnMeshlabServer.PerformClick()
                                             End Sub, Press("Yes"))
                       Dim ply = plyFolder & "PLYViewer.ply"
                       ' First the viewer on the exported PLY, then the server with input, output,
                       ' script and output-mask arguments, then the viewer on the server's output
                       ' file.
                       Assert.Equal({ply, "-i", ply, "-o", "out.stl", "-s", "clean.mlx", "-om", "vn", "out.stl"}, Arguments(plyFolder))
                   End Sub)
    End Sub

    <Fact>
    Public Sub Thumbnails_ShowTheClickedPicture_AndTheMouseReadsTheDepth()
        OnUiThread(Sub()
                       Snapshot(NewFolder(), Sub(r)
                                                 ' Clicking a thumbnail puts that very image into
                                                 ' imgAnzeige and records its number: 1 colour, 3
                                                 ' current, 2 display.
                                                 Raise(r.imgColor, "OnClick", EventArgs.Empty)
                                                 Assert.Same(r.imgColor.Image, r.imgAnzeige.Image)
                                                 Assert.Equal(1, r.DisplayPicture)
                                                 Raise(r.imgCurrent, "OnClick", EventArgs.Empty)
                                                 Assert.Same(r.imgCurrent.Image, r.imgAnzeige.Image)
                                                 Assert.Equal(3, r.DisplayPicture)
                                                 Raise(r.imgDisplay, "OnClick", EventArgs.Empty)
                                                 Assert.Same(r.imgDisplay.Image, r.imgAnzeige.Image)
                                                 Assert.Equal(2, r.DisplayPicture)

                                                 ' At (400, 200) the mirrored frame reads 700 mm,
                                                 ' shown as 70.0 cm; at (100, 200) it reads 1000 mm,
                                                 ' shown as 100.0 cm.
                                                 Raise(r.imgAnzeige, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 400, 200, 0))
                                                 Assert.Equal("70.0 cm", Find(Of Label)(r, "lblDepth").Text)
                                                 Raise(r.imgAnzeige, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 100, 200, 0))
                                                 Assert.Equal("100.0 cm", Find(Of Label)(r, "lblDepth").Text)
                                             End Sub)
                   End Sub)
    End Sub

    ''' <summary>
    ''' Quality 0 keeps every pixel of the full 480 by 640 frame from row 0; quality 1 keeps every
    ''' second from row 1; quality 2 keeps every fourth from row 1.
    ''' </summary>
    <Theory>
    <InlineData(0, 480, 640, 0, 1)>
    <InlineData(1, 240, 320, 1, 2)>
    <InlineData(2, 120, 160, 1, 4)>
    Public Sub Measure3D_WritesTheGridItsHeaderGives(ByVal quality As Integer, ByVal rows As Integer, ByVal cols As Integer, ByVal firstRow As Integer, ByVal stepSize As Integer)
        OnUiThread(Sub()
                       ' With the note, R3D and client PLY steps switched off, Snapshot gets no
                       ' further answers.
                       WriteIni("[Settings]", "ExportQuality=" & quality, "CheckSaveNote=False", "CheckSaveR3D=False", "CheckPLYtoClient=False", "MultiMeasurement=True")
                       Snapshot(NewFolder(), Sub(r) r.btnSave.PerformClick())
                       Dim grid = Tokens(Path.Combine(Folder, "Measure3D.dat"))
                       ' Rows, columns, the nearest and the farthest kept depth, then farthest minus depth per cell.
                       Assert.Equal({rows.ToString(), cols.ToString(), "700", "1000"}, grid.Take(4))
                       Assert.Equal(rows * cols, grid.Length - 4)
                       ' Cell k lies at row firstRow + (k \ cols) * step and column (k Mod cols) *
                       ' step; rows above 100 and the left half (1000 mm after the mirror) give 0,
                       ' the right half 1000 - 700 = 300, e.g. quality 2, k = 4900: row 121,
                       ' column 400, "300".
                       Dim expected = Enumerable.Range(0, rows * cols).Select(Function(k) If(firstRow + (k \ cols) * stepSize < 100 OrElse (k Mod cols) * stepSize < 320, "0", "300"))
                       Assert.Equal(expected, grid.Skip(4))
                   End Sub)
    End Sub

    <Fact>
    Public Sub PlyExports_WriteAsManyVerticesAsTheHeader_WithCrlfOnAndOff()
        OnUiThread(Sub()
                       Dim plyFolder = NewFolder()
                       WriteIni("[PLYSettings]", "PLYViewerEXE=/bin/true", "PLYViewerPath=" & plyFolder)
                       Snapshot(NewFolder(), Sub(r)
                                                 For Each crlf In {True, False}
                                                     ' The CRLF setting is rewritten before each round,
                                                     ' so both exports are checked under both line
                                                     ' endings.
                                                     INI.bas_INI_Function.INI_Write_String("PLYSettings", "CRLF", crlf.ToString())
                                                     For Each export In {r.btnExportPLY, r.btnExportNOMODIFY}
                                                         export.PerformClick()
                                                         ' Plain vertices carry 3 numeric fields, coloured
                                                         ' ones 6.
                                                         CheckPly(File.ReadAllText(plyFolder & "PLYViewer.ply"), crlf, If(export Is r.btnExportPLY, 3, 6))
                                                     Next
                                                 Next
                                             End Sub)
                   End Sub)
    End Sub

    Private Shared Sub CheckPly(ByVal text As String, ByVal crlf As Boolean, ByVal fields As Integer)
        Dim newLine = If(crlf, vbCrLf, vbLf)
        ' A carriage return appears only when CRLF is on.
        Assert.Equal(crlf, text.Contains(vbCr))
        ' Equal counts mean no bare LF sits among CRLF endings.
        Assert.Equal(text.Split(CChar(vbLf)).Length, text.Split({newLine}, StringSplitOptions.None).Length)
        ' The text ends in three newlines, so splitting leaves three empty strings after the last
        ' vertex.
        Assert.EndsWith(newLine & newLine & newLine, text)
        Dim lines = text.Split({newLine}, StringSplitOptions.None)
        Dim header = Array.IndexOf(lines, "end_header")
        ' Vertices run from the line after end_header up to the first empty line.
        Dim vertices = lines.Skip(header + 1).TakeWhile(Function(l) l <> "").ToArray()
        ' The fourth header line must state exactly the vertex count found.
        Assert.Equal("element vertex " & vertices.Length, lines(3))
        Assert.Equal(243200, vertices.Length)
        Assert.Equal(header + vertices.Length + 4, lines.Length)
        ' Fields are tab-separated with CRLF and space-separated without it.
        Assert.All(vertices, Sub(v) Assert.Equal(fields, v.Split(If(crlf, vbTab, " ")(0)).Count(Function(f) IsNumeric(f))))
    End Sub

    ''' <summary>
    ''' Shows frm_Record for the Body frame as btnRecord does; act runs in it, then it is closed; the
    ''' further answers go to the dialogs that act opens.
    ''' </summary>
    Private Shared Function Snapshot(ByVal client As String, ByVal act As Action(Of frm_Record), ByVal ParamArray more() As Action(Of Form)) As frm_Monitor
        Camera(Body, Color.Orange)
        Dim m = StartMonitor(client)
        StartScan(m)
        ' Closing the form after act ends the modal dialog, so the btnRecord click returns.
        Dim first As Action(Of Form) = Sub(d)
                                           act(DirectCast(d, frm_Record))
                                           d.Close()
                                       End Sub
        ' The record form gets the first answer; the others follow in the order given.
        Using New Answers({first}.Concat(more).ToArray())
            m.btnRecord.PerformClick()
        End Using
        Return m
    End Function

    Private Shared Function Tokens(ByVal file As String) As String()
        ' Splitting on space, tab, CR and LF and dropping empties makes the token count
        ' independent of separators and line endings.
        Return IO.File.ReadAllText(file).Split({" "c, vbTab(0), vbCr(0), vbLf(0)}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    ''' <summary>A viewer / converter stand-in: a shell script that appends its arguments, one a line, to args.txt.</summary>
    Private Shared Function Recorder(ByVal folder As String) As String
        Dim script = folder & "record.sh"
        ' printf '%s\n' "$@" writes each argument on its own line, and >> appends, so successive
        ' calls accumulate.
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "printf '%s\n' ""$@"" >> '" & folder & "args.txt'" & vbLf)
        ' The script must be executable to be started by path; waiting makes sure chmod is done
        ' before use.
        Process.Start("chmod", "+x " & script).WaitForExit()
        Return script
    End Function

    ''' <summary>The recorder's arguments, one a line.</summary>
    Private Shared Function Arguments(ByVal folder As String) As String()
        ' One entry per argument, across all calls, in call order.
        Return File.ReadAllLines(folder & "args.txt")
    End Function

End Class
