' Processes 640×480 depth frames stored as flat Short arrays indexed x + y * 640. It filters them,
' averages them over several frames, mirrors and flips them, colours them, projects them into a
' calibrated grid, and writes and reads them as text files. Module fields carry state between
' calls: CreateKaliArray and CompareLoad set ExportMinZ and ExportMaxZ, CreateKaliPicture style 1
' reads them for its colour range, and LoopCount sets how many frames Smooth_Array and
' Smooth_Array_Save average. Other helpers start an external viewer named in the INI settings,
' find the next free photo number, convert centre offsets to real-world coordinates, and shift
' strings by a repeating password.
Imports BodyScanK.INI.bas_INI_Function

Namespace Renrotor

    Module bas_Function


        Public Structure SetPointStructure

            Dim XDifference As Integer
            Dim YDifference As Integer
            Dim XPicture As Integer
            Dim YPicture As Integer
            Dim XDepths As Integer
            Dim YDepths As Integer

        End Structure


        ''' <summary>
        ''' RealWorldXYZ fills this and returns it through the module field GetXYZ; its members are
        ''' Integer, so the computed coordinates are rounded when stored.
        ''' </summary>
        Public Structure GetXYZStructure
            Dim x As Integer
            Dim y As Integer
            Dim z As Integer

        End Structure

        ''' <summary>
        ''' Number of frames kept and averaged by Smooth_Array and Smooth_Array_Save; below 2 both
        ''' return without touching the frame.
        ''' </summary>
        Public LoopCount As Integer
        Public diet_bmi As String
        Public diet_kg As String
        Public diet_height As String

        Public UseBalanceBoard As Boolean
        Public load_measurement As Boolean
        ''' <summary>
        ''' check_command_line sets this to True when any command-line argument equals "diet" after
        ''' trimming and lower-casing; nothing in this module sets it back.
        ''' </summary>
        Public diet_insoles As Boolean
        Public UseSmoothing As Boolean

        Public frm_Combine_IsVisible As Boolean
        Public frm_Vollbild_IsVisible As Boolean
        ''' <summary>
        ''' Depth bounds of the last grid built by CreateKaliArray (depth ×10) or of the last file
        ''' read by CompareLoad (the header values); CreateKaliPicture style 1 reads these module
        ''' fields, not its own bound parameters.
        ''' </summary>
        Public ExportMinZ As Short
        Public ExportMaxZ As Short

        Public Const minDistancePLY As Integer = -10      'korregierung von Punkt zu Scheitelpunkt
        ''' <summary>
        ''' Multiplied with a pixel's offset from the image centre and its corrected depth in
        ''' CreateKaliArray, so a lateral offset grows in proportion to depth.
        ''' </summary>
        Public Const scaleFactor As Double = 0.0021


        Public MinDistanceThreshold As Integer
        Public MaxDistanceThreshold As Integer

        Public SetPosition As Integer

        Public Mirror As Boolean
        Public Flip As Boolean

        Public SpeedLoop_FrameReady As Integer
        Public SpeedLoop_Depths As Integer
        Public SpeedLoop_Combine As Integer

        ''' <summary>
        ''' Pixel shift added to every guide line PictureDrawLine draws, so the centre cross and the
        ''' quarter lines move together.
        ''' </summary>
        Public PictureDrawLineCenterX As Integer
        Public PictureDrawLineCenterY As Integer


        Public SetPoint As SetPointStructure
        ''' <summary>
        ''' Shared result of RealWorldXYZ; each call overwrites it.
        ''' </summary>
        Public GetXYZ As GetXYZStructure



        ''' <summary>
        ''' Scales value onto 0..1023 along the range from red_value to blue_value, then picks one
        ''' of four 256-step bands: red to yellow (green rises), yellow to green (red falls), green
        ''' to cyan (blue rises), cyan to blue (green falls). Passing red_value larger than
        ''' blue_value reverses the direction, which CreateKaliPicture relies on.
        ''' </summary>
        Public Function MapRainbowColor(ByVal value As Single, ByVal red_value As Single, ByVal blue_value As Single) As Color
            'http://stackoverflow.com/questions/2374540/convert-distance-to-color
            Dim color_int As Integer
            If value < 0 Then value = 0
            ' Example: value 300, red_value 0, blue_value 1000 gives Int(306.9) = 306, which falls
            ' in the second band; 306 - 256 = 50 gives the colour (205, 255, 0).
            color_int = Int(1023 * (value - red_value) / (blue_value - red_value))
            If color_int < 0 Then color_int = 0
            If color_int < 256 Then
                Return Color.FromArgb(255, color_int, 0)
            ElseIf color_int < 512 Then
                color_int -= 256
                Return Color.FromArgb(255 - color_int, 255, 0)
            ElseIf color_int < 768 Then
                color_int -= 512
                Return Color.FromArgb(0, 255, color_int)
            Else
                color_int -= 768
                Return Color.FromArgb(0, 255 - color_int, 255)
            End If
        End Function


        ''' <summary>
        ''' Works on one column at a time, comparing each pixel with the pixel directly above it
        ''' (index minus 640). It changes the array in place, so a pixel it has just averaged serves
        ''' as the upper neighbour for the next row. Row 0 and column 0 are only read, never
        ''' changed.
        ''' </summary>
        Public Function Smooth(ByVal sMatrix As Short(), ByVal sMin As Short, ByVal sMax As Short, ByVal sPercentage As Single) As Array

            Dim x, y As Integer
            Dim Z2, rMax As Short
            Dim counter As Integer

            For x = 1 To 640 - 1
                For y = 1 To 480 - 1

                    rMax = sMatrix(x + (y - 1) * 640)
                    Z2 = sMatrix(x + y * 640)

                    If Z2 <= sMax And Z2 >= sMin Then
                        If rMax <= sMax And rMax >= sMin Then

                            ' sPercentage is in thousandths. With sPercentage 20 and 1000 above,
                            ' the threshold is 1020, so a pixel of 1030 becomes (1030 + 1000) / 2
                            ' = 1015. Only pixels deeper than the one above are lowered this way.
                            If Z2 > rMax * (1000 + sPercentage) / 1000 Then

                                sMatrix(x + y * 640) = (Z2 + rMax) / 2
                                counter += 1

                            End If

                        End If
                    End If

                Next
            Next

            ' The result is the same array object the caller passed in, not a copy.
            Smooth = sMatrix

            If counter > 0 Then MsgBox(counter)

        End Function


        ''' <summary>
        ''' A first pass keeps depths within fMinDistance..fMaxDistance. It projects each kept pixel
        ''' into vertical and horizontal offsets from the image centre, scaled by depth and
        ''' multiplied by 10, and records their bounds. A second pass repeats the same projection to
        ''' place depth ×10 into a grid sized from those bounds. Two gap-filling passes then run,
        ''' one along each axis. Returns Nothing for Nothing input or when no pixel is in range.
        ''' </summary>
        Public Function CreateKaliArray(ByVal fDepths As Short(), ByVal fMinDistance As Integer, ByVal fMaxDistance As Integer) As Array

            Dim MinX, MaxX, MinY, MaxY, MinZ, MaxZ As Integer
            Dim lineNumber As Short
            Dim PixelNumber As Short

            If IsNothing(fDepths) Then Return Nothing


            Dim ScanPointCount As Integer = 0

            ' Bounds start at 1000 and 0 so that the first in-range point replaces them; a shape
            ' whose offsets all lie beyond 1000 on one side still sets both bounds correctly.
            MinX = 1000
            MaxX = 0
            MinY = 1000
            MaxY = 0
            MinZ = 1000
            MaxZ = 0

            Dim ArrX As Integer = 0
            Dim ArrY As Integer = 0


            ' VB array bounds are inclusive, so this copy has one spare column and one spare row
            ' that stay 0.
            Dim NewDepth(640, 480) As Short

            Dim x, y, i As Integer

            For x = 0 To 640 - 1
                For y = 0 To 480 - 1
                    NewDepth(x, y) = fDepths(x + y * 640)
                Next
            Next

            For y = 0 To 480 - 1
                For x = 0 To 640 - 1
                    ' Out-of-range pixels are zeroed here so that the second pass, which only
                    ' tests for > 0, skips them.
                    If NewDepth(x, y) <= fMaxDistance And NewDepth(x, y) >= fMinDistance Then
                        ScanPointCount = ScanPointCount + 1
                        Dim Depth As Short
                        Depth = NewDepth(x, y)
                        ' Offsets from the image centre (320, 240). Depth 1000 at row y = 140 gives
                        ' (240 - 140) * (1000 - 10) * 0.0021 = 207.9, stored in the Short as 208
                        ' and as 2080 after the ×10 below.
                        lineNumber = (240 - y) * (Depth + minDistancePLY) * scaleFactor
                        PixelNumber = (x - 320) * (Depth + minDistancePLY) * scaleFactor
                        ' Depth ×10 is stored back into a Short, so an accepted depth must stay at
                        ' or below 3276 to fit.
                        Depth = Int(Depth * 10)
                        PixelNumber = Int(PixelNumber * 10)
                        lineNumber = Int(lineNumber * 10)

                        '********************************
                        '   Kali
                        If lineNumber < MinX Then MinX = lineNumber
                        If lineNumber > MaxX Then MaxX = lineNumber

                        If PixelNumber < MinY Then MinY = PixelNumber
                        If PixelNumber > MaxY Then MaxY = PixelNumber

                        If Depth < MinZ Then MinZ = Depth
                        If Depth > MaxZ Then MaxZ = Depth
                        '********************************

                    Else
                        NewDepth(x, y) = 0
                    End If
                Next
            Next

            ArrY = MaxY - MinY
            ArrX = MaxX - MinX

            ' Both spans equal 0 - 1000 only when no pixel passed the range test; one point in
            ' range makes each span at least 0.
            If ArrY = -1000 And ArrX = -1000 Then Return Nothing

            Dim tempObjectImage(,) As Short
            ' With inclusive bounds the grid has ArrY + 1 rows and ArrX + 1 columns, one for each
            ' offset from the minimum to the maximum.
            ReDim tempObjectImage(ArrY, ArrX)

            For y = 0 To 480 - 1
                For x = 0 To 640 - 1
                    If NewDepth(x, y) > 0 Then
                        Dim Depth As Short
                        Depth = NewDepth(x, y)
                        lineNumber = (240 - y) * (Depth + minDistancePLY) * scaleFactor
                        PixelNumber = (x - 320) * (Depth + minDistancePLY) * scaleFactor
                        Depth = Int(Depth * 10)
                        PixelNumber = Int(PixelNumber * 10)
                        lineNumber = Int(lineNumber * 10)

                        ' Because the projection repeats the first pass exactly, each index falls
                        ' within the grid. The column counts down from ArrX, so the largest
                        ' vertical offset lands in column 0: with MinX -500 and MaxX 2080 (ArrX
                        ' 2580), an offset of 2080 goes to column 0 and -500 to column 2580.
                        ' Points that share a cell overwrite each other, and the last one in scan
                        ' order is kept.
                        tempObjectImage(PixelNumber - MinY, ArrX - (lineNumber - MinX)) = Depth

                    End If
                Next
            Next


            '-------------------------------------------------------
            'NÄCHSTEN PIXEL FINDEN

            Dim NextPixel, MaxPixel As Integer
            Dim NextPixelFound As Boolean

            NextPixel = 0
            MaxPixel = 7

            ' For each empty inner cell, looks up to MaxPixel cells further along the first index
            ' and, if any is filled, copies the previous cell. Running in place, 500,0,0,0,520
            ' becomes 500,500,500,500,520. A longer gap stays 0, because its first cells find
            ' nothing ahead and the cells after them copy those zeros. Border cells are never
            ' filled.
            For y = 1 To UBound(tempObjectImage, 2) - 1
                For x = 1 To UBound(tempObjectImage, 1) - 1

                    If tempObjectImage(x, y) = 0 Then


                        NextPixel = x + MaxPixel
                        If NextPixel > UBound(tempObjectImage, 1) - 1 Then NextPixel = UBound(tempObjectImage, 1) - 1

                        For i = x + 1 To NextPixel
                            If tempObjectImage(i, y) > 0 Then
                                NextPixelFound = True
                                Exit For
                            End If
                        Next

                        If NextPixelFound = True Then
                            tempObjectImage(x, y) = tempObjectImage(x - 1, y)
                            NextPixelFound = False
                        End If

                    End If

                Next

            Next


            ' The same fill along the second index; it runs after the first pass, so it can copy
            ' values that pass filled in.
            For x = 1 To UBound(tempObjectImage, 1) - 1
                For y = 1 To UBound(tempObjectImage, 2) - 1

                    If tempObjectImage(x, y) = 0 Then


                        NextPixel = y + MaxPixel
                        If NextPixel > UBound(tempObjectImage, 2) - 1 Then NextPixel = UBound(tempObjectImage, 2) - 1

                        For i = y + 1 To NextPixel
                            If tempObjectImage(x, i) > 0 Then
                                NextPixelFound = True
                                Exit For
                            End If
                        Next

                        If NextPixelFound = True Then
                            tempObjectImage(x, y) = tempObjectImage(x, y - 1)
                            NextPixelFound = False
                        End If

                    End If

                Next

            Next


            ' These bounds are in depth ×10 units.
            ExportMaxZ = MaxZ
            ExportMinZ = MinZ
            Return tempObjectImage

        End Function


        ''' <summary>
        ''' Colours every non-zero entry of a 640×480 flat array into a new bitmap and assigns the
        ''' bitmap to the picture box; zero entries are left unset. Style 1 uses MapRainbowColor
        ''' over ExportMinZ..ExportMaxZ. Style 2 shows negative values in red and positive values in
        ''' green. Any other style leaves every pixel unset. Returns False only for Nothing input.
        ''' </summary>
        Public Function CreateKaliPicture(ByVal fKaliArray As Short(), ByVal fPictureBox As PictureBox, ByVal fExportMinZ As Integer, ByVal fExportMaxZ As Integer, ByVal Style As Integer) As Boolean

            Dim x, y, Color As Integer
            Dim bm As Bitmap

            If IsNothing(fKaliArray) Then Return False

            bm = New Bitmap(640, 480, Imaging.PixelFormat.Format24bppRgb)

            For y = 0 To 480 - 1
                For x = 0 To 640 - 1

                    If fKaliArray(x + y * 640) <> 0 Then

                        Select Case Style
                            Case 1
                                ' With red_value at the span + 1 and blue_value at 0, the nearest
                                ' depths turn blue and the farthest red: for ExportMinZ 5000 and
                                ' ExportMaxZ 6000, depth 5000 gives 1023 (blue) and depth 6000
                                ' gives Int(1.02) = 1, which gives (255, 1, 0).
                                bm.SetPixel(x, y, MapRainbowColor(fKaliArray(x + y * 640) - ExportMinZ, ExportMaxZ - ExportMinZ + 1, 0))

                            Case 2
                                ' Brightness is proportional to the magnitude over the matching
                                ' bound, capped at 255: with fExportMaxZ 500, a value of 250 gives
                                ' 127.5, which the Integer conversion rounds to 128.
                                Color = Math.Abs(fKaliArray(x + y * 640))
                                If fKaliArray(x + y * 640) < 0 Then
                                    Color = 255 / Math.Abs(fExportMinZ) * Color
                                    If Color > 255 Then Color = 255
                                    bm.SetPixel(x, y, Drawing.Color.FromArgb(Color, 0, 0))
                                Else
                                    Color = 255 / fExportMaxZ * Color
                                    If Color > 255 Then Color = 255
                                    bm.SetPixel(x, y, Drawing.Color.FromArgb(0, Color, 0))
                                End If

                        End Select

                    End If

                Next
            Next

            fPictureBox.Image = bm
            fPictureBox.Invalidate()

            Return True
        End Function


        ''' <summary>
        ''' Writes a text file that CompareLoad reads back in the same order: a size header, the
        ''' bounds divided by 10, then 480 × 640 values multiplied by 10 in row order. With Faktor
        ''' 100 a round trip returns the original values.
        ''' </summary>
        Public Function CompareSave(ByVal Field As Short(), ByVal fExportMinZ As Integer, ByVal fExportMaxZ As Integer, ByVal Dateiname As String, ByVal pbbar As ProgressBar) As Boolean

            Dim FNr As Integer = FreeFile()
            FileOpen(FNr, Dateiname, OpenMode.Output)


            PrintLine(FNr, "640", "480")
            PrintLine(FNr, fExportMinZ / 10, fExportMaxZ / 10)

            pbbar.Value = 0
            pbbar.Maximum = 480
            pbbar.Visible = True


            For y = 0 To 479
                pbbar.Value = y

                For x = 0 To 639
                    ' Print writes each value without a line break, and Input in CompareLoad reads
                    ' the values back one at a time.
                    Print(FNr, Int(Field(x + y * 640) * 10))
                Next
            Next


            ' FileClose with no argument closes every file opened through FileOpen, not only FNr.
            FileClose()


            pbbar.Visible = False
            Return True
        End Function

        ''' <summary>
        ''' Reads a text file with VB Input, which reads one delimited field at a time, so a line
        ''' containing commas comes back split over several lines.
        ''' </summary>
        Public Function Textdatei_Laden(ByVal Dateiname As String) As String
            Dim ReadLine As String = ""
            Dim ReadAllLines As String = ""

            If System.IO.File.Exists(Dateiname) Then

                Dim FNr As Integer = FreeFile()
                FileOpen(FNr, Dateiname, OpenMode.Input)

                While Not EOF(FNr)

                    Input(FNr, ReadLine)
                    ReadAllLines = ReadAllLines & ReadLine & vbNewLine

                End While

                FileClose()
                Return ReadAllLines

            Else
                ' A missing file returns this message text in place of content, so a caller cannot
                ' tell the two cases apart by type.
                Return Dateiname & " not found"
            End If

        End Function

        ''' <summary>
        ''' Reads the header written by CompareSave into width, height and bounds, then fills a flat
        ''' array with the scaled values and shows progress while reading. If the file ends early,
        ''' the remaining entries stay 0. Stores the header bounds in ExportMinZ and ExportMaxZ.
        ''' </summary>
        Public Function CompareLoad(ByVal Dateiname As String, ByVal Faktor As Integer, ByVal pbbar As ProgressBar) As Array
            Dim maxX, maxY As Integer
            Dim minZ, maxZ As Short
            Dim tmpDepth As Long

            If System.IO.File.Exists(Dateiname) Then


                Dim FNr As Integer = FreeFile()
                FileOpen(FNr, Dateiname, OpenMode.Input)

                Input(FNr, maxX)
                Input(FNr, maxY)

                Input(FNr, minZ)
                Input(FNr, maxZ)

                Dim y, x As Integer
                Dim Field(maxX * maxY) As Short

                pbbar.Value = 0
                pbbar.Maximum = maxY
                pbbar.Visible = True

                For y = 0 To maxY - 1
                    pbbar.Value = y
                    For x = 0 To maxX - 1

                        If Not EOF(FNr) Then
                            Input(FNr, tmpDepth)
                            ' A saved value of 5200 with Faktor 100 gives 5200 / 10 / 100 × 100 =
                            ' 520; the Double result is rounded into the Short.
                            Field(x + y * 640) = (tmpDepth / 10) / 100 * Faktor
                        End If

                    Next
                Next

                FileClose()

                ExportMaxZ = maxZ
                ExportMinZ = minZ
                CompareLoad = Field

                pbbar.Visible = False
            Else
                MsgBox(Dateiname & " not found", MsgBoxStyle.Exclamation, "Renrotor")
                Return Nothing
            End If
        End Function


        ''' <summary>
        ''' Keeps the last LoopCount frames in a ring of static buffers, with slots 1..LoopCount
        ''' chosen by DepthCounter. Each pixel becomes the mean over only the frames in which it was
        ''' in range. Example with LoopCount 3: 1000, out of range, 1006 gives (1000 + 0 + 1006) / 2
        ''' = 1003. Unused slots hold 0 with no mark, so the mean uses only the frames seen so far.
        ''' </summary>
        Public Sub Smooth_Array(ByVal Field As Short(), ByVal min As Double, ByVal max As Double)

            If LoopCount < 2 Then Exit Sub

            Static DepthCounter As Integer = 0
            ' Static arrays are sized from LoopCount on the first call that gets past the check
            ' above and keep that size on later calls; slot 0 is never written.
            Static lTemp(640, 480, LoopCount) As Double
            Static lFound(640, 480, LoopCount) As Integer

            Dim Temp(640, 480) As Double
            Dim x, y, i, Counter, PointCounter As Integer


            DepthCounter += 1

            If DepthCounter > LoopCount Then
                DepthCounter = 1
            End If


            For x = 0 To 640 - 1
                For y = 0 To 480 - 1
                    If Field(x + y * 640) < min Or Field(x + y * 640) > max Then
                        Field(x + y * 640) = 0

                        lFound(x, y, DepthCounter) = 0
                    Else
                        lFound(x, y, DepthCounter) = 1
                    End If

                    lTemp(x, y, DepthCounter) = Field(x + y * 640)

                Next
            Next


            For x = 0 To 640 - 1
                For y = 0 To 480 - 1

                    For i = 1 To LoopCount
                        Temp(x, y) = Temp(x, y) + lTemp(x, y, i)
                    Next

                    PointCounter = 0
                    For Counter = 1 To LoopCount
                        PointCounter = PointCounter + lFound(x, y, Counter)
                    Next

                    If PointCounter > 0 Then
                        Field(x + y * 640) = Temp(x, y) / PointCounter
                    Else
                        Field(x + y * 640) = 0
                    End If

                Next
            Next

        End Sub

        ''' <summary>
        ''' Same ring buffer as Smooth_Array, but with its own static storage and no in-range marks.
        ''' It always divides by LoopCount, so out-of-range frames, and slots not yet filled, pull
        ''' the result toward 0.
        ''' </summary>
        Public Sub Smooth_Array_Save(ByVal Field As Short(), ByVal min As Double, ByVal max As Double)

            If LoopCount < 2 Then Exit Sub

            Static DepthCounter As Integer = 0
            Static lTemp(640, 480, LoopCount) As Double

            Dim Temp(640, 480) As Double
            Dim x, y, i As Integer


            DepthCounter += 1
            If DepthCounter > LoopCount Then
                DepthCounter = 1
            End If


            For x = 0 To 640 - 1
                For y = 0 To 480 - 1
                    If Field(x + y * 640) < min Or Field(x + y * 640) > max Then Field(x + y * 640) = 0
                    lTemp(x, y, DepthCounter) = Field(x + y * 640)
                Next
            Next


            For x = 0 To 640 - 1
                For y = 0 To 480 - 1

                    For i = 1 To LoopCount
                        Temp(x, y) = Temp(x, y) + lTemp(x, y, i)
                    Next

                    ' Example with LoopCount 3: 1000, out of range (0), 1006 gives 2006 / 3 =
                    ' 668.67, stored as 669.
                    Field(x + y * 640) = Temp(x, y) / LoopCount

                Next
            Next

        End Sub


        ''' <summary>
        ''' Runs the viewer executable named under PLYSettings/PLYViewerEXE with the given argument
        ''' and blocks until it exits. Errors while starting or reading are shown in a message box.
        ''' </summary>
        Public Sub StartMeshLab(ByVal Command_Dateiname As String)


            ' When AutoDisplayPLY is False (the default is True), the user is asked first, and
            ' answering No skips the viewer.
            If Not INI_Read_Boolean("Settings", "AutoDisplayPLY", True) Then
                If MsgBox("Wollen Sie die Daten anzeigen", MsgBoxStyle.YesNo, "Renrotor") = MsgBoxResult.No Then Exit Sub
            End If


            Dim p As New System.Diagnostics.Process
            p.StartInfo.FileName = INI_Read_String("PLYSettings", "PLYViewerEXE", "")
            p.StartInfo.Arguments = Command_Dateiname
            p.StartInfo.UseShellExecute = False
            p.StartInfo.RedirectStandardOutput = True
            p.StartInfo.CreateNoWindow = True

            p.StartInfo.WindowStyle = ProcessWindowStyle.Maximized

            Try
                p.Start()
                ' Reading standard output to the end before WaitForExit keeps the child from
                ' stalling on a full output pipe.
                Dim output As String = p.StandardOutput.ReadToEnd
                p.WaitForExit()
                p.Close()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try


        End Sub

        ''' <summary>
        ''' Returns one more than the highest N among files named 1_N_0_P.jpg in Pfad, or 1 when
        ''' there are none: "1_42_0_P.jpg" gives 43. A non-numeric N counts as 0. The pattern is
        ''' written in the case frm_Record saves the photos in, as Dir matches case under Mono.
        ''' </summary>
        Public Function Finde_Naechste_Nummer(ByVal Pfad As String) As Integer

            Dim HighestNumber As Integer = 0
            Dim GefundeneDatei As String
            Dim gefundeneNummer As String

            ' The backslash ensures the file pattern is joined onto the folder, not appended to
            ' its last name.
            If Not Right(Pfad, 1) = "\" Then Pfad = Pfad & "\"

            ' Dir with a pattern starts the search; each later Dir() with no arguments returns the
            ' next match and returns an empty string when none are left.
            GefundeneDatei = Dir(Pfad & "1_*_0_P.jpg")
            If Not GefundeneDatei = "" Then

                Do

                    ' "1_7_0_P.jpg" loses its leading "1_" to become "7_0_P.jpg", and the next
                    ' line keeps the text before the first underscore, "7".
                    gefundeneNummer = Right(GefundeneDatei, Len(GefundeneDatei) - Len("1_"))
                    gefundeneNummer = Left(gefundeneNummer, InStr(gefundeneNummer, "_") - 1)

                    If Val(gefundeneNummer) > HighestNumber Then
                        HighestNumber = Val(gefundeneNummer)
                    End If

                    GefundeneDatei = Dir()
                Loop Until GefundeneDatei = ""

            End If



            Return HighestNumber + 1



        End Function

        ''' <summary>
        ''' A 3×3 mean filter over the inner pixels. Only pixels within
        ''' frm_Monitor.CurrentDistanceMin..CurrentDistanceMax are changed, and only in-range cells
        ''' of the 3×3 block, the pixel itself included, are averaged.
        ''' </summary>
        Public Function Smooth_Depth(ByVal Field As Short()) As Boolean
            Smooth_Depth = False

            If IsNothing(Field) Then Return False

            ' Reads come from this copy, so values already written to Field do not feed into their
            ' neighbours' averages; negative depths become 0 here.
            Dim NewDepth(640, 480) As Short
            Dim Depth As Integer
            Dim x, y, PointCounter As Integer

            For x = 0 To 640 - 1
                For y = 0 To 480 - 1
                    If Field(x + y * 640) > 0 Then
                        NewDepth(x, y) = Field(x + y * 640)
                    Else
                        NewDepth(x, y) = 0
                    End If
                Next
            Next

            For x = 1 To 640 - 2
                For y = 1 To 480 - 2
                    If NewDepth(x, y) >= frm_Monitor.CurrentDistanceMin And NewDepth(x, y) <= frm_Monitor.CurrentDistanceMax Then

                        Depth = 0
                        PointCounter = 0
                        If NewDepth(x - 1, y - 1) >= frm_Monitor.CurrentDistanceMin And NewDepth(x - 1, y - 1) <= frm_Monitor.CurrentDistanceMax Then Depth = Depth + NewDepth(x - 1, y - 1) : PointCounter = PointCounter + 1
                        If NewDepth(x - 0, y - 1) >= frm_Monitor.CurrentDistanceMin And NewDepth(x - 0, y - 1) <= frm_Monitor.CurrentDistanceMax Then Depth = Depth + NewDepth(x - 0, y - 1) : PointCounter = PointCounter + 1
                        If NewDepth(x + 1, y - 1) >= frm_Monitor.CurrentDistanceMin And NewDepth(x + 1, y - 1) <= frm_Monitor.CurrentDistanceMax Then Depth = Depth + NewDepth(x + 1, y - 1) : PointCounter = PointCounter + 1

                        If NewDepth(x - 1, y - 0) >= frm_Monitor.CurrentDistanceMin And NewDepth(x - 1, y - 0) <= frm_Monitor.CurrentDistanceMax Then Depth = Depth + NewDepth(x - 1, y - 0) : PointCounter = PointCounter + 1
                        If NewDepth(x - 0, y - 0) >= frm_Monitor.CurrentDistanceMin And NewDepth(x - 0, y - 0) <= frm_Monitor.CurrentDistanceMax Then Depth = Depth + NewDepth(x - 0, y - 0) : PointCounter = PointCounter + 1
                        If NewDepth(x + 1, y - 0) >= frm_Monitor.CurrentDistanceMin And NewDepth(x + 1, y - 0) <= frm_Monitor.CurrentDistanceMax Then Depth = Depth + NewDepth(x + 1, y - 0) : PointCounter = PointCounter + 1

                        If NewDepth(x - 1, y + 1) >= frm_Monitor.CurrentDistanceMin And NewDepth(x - 1, y + 1) <= frm_Monitor.CurrentDistanceMax Then Depth = Depth + NewDepth(x - 1, y + 1) : PointCounter = PointCounter + 1
                        If NewDepth(x - 0, y + 1) >= frm_Monitor.CurrentDistanceMin And NewDepth(x - 0, y + 1) <= frm_Monitor.CurrentDistanceMax Then Depth = Depth + NewDepth(x - 0, y + 1) : PointCounter = PointCounter + 1
                        If NewDepth(x + 1, y + 1) >= frm_Monitor.CurrentDistanceMin And NewDepth(x + 1, y + 1) <= frm_Monitor.CurrentDistanceMax Then Depth = Depth + NewDepth(x + 1, y + 1) : PointCounter = PointCounter + 1

                        If PointCounter > 0 Then
                            ' A pixel of 1000 whose only in-range neighbours are 1010 and 1020
                            ' becomes (1000 + 1010 + 1020) / 3 = 1010.
                            Depth = Depth / PointCounter
                            Field(x + y * 640) = Depth
                        End If
                    End If
                Next
            Next


        End Function

        Public Sub check_command_line()

            ' Index 0 of GetCommandLineArgs is the program itself, so it is checked as well.
            For i = 0 To System.Environment.GetCommandLineArgs.Length - 1

                If LCase(Trim(System.Environment.GetCommandLineArgs(i))) = "diet" Then diet_insoles = True

            Next

        End Sub

        ''' <summary>
        ''' Reverses each row of the caller's array in place; the copy is needed because writing
        ''' directly would overwrite pixels before they are read. Returns False only for Nothing.
        ''' </summary>
        Public Function Mirror_Array(ByVal Field As Short()) As Boolean
            If IsNothing(Field) Then Return False

            Dim NewDepth(640, 480) As Short

            For x = 0 To 640 - 1
                For y = 0 To 480 - 1
                    NewDepth(x, y) = Field(x + y * 640)
                Next
            Next

            For x = 0 To 640 - 1
                For y = 0 To 480 - 1
                    Field(x + y * 640) = NewDepth(639 - x, y)
                Next
            Next

            Return True
        End Function

        ''' <summary>
        ''' Reverses the row order of the caller's array in place, using the same copy-then-write
        ''' approach as Mirror_Array.
        ''' </summary>
        Public Function Flip_Array(ByVal Field As Short()) As Boolean
            If IsNothing(Field) Then Return False

            Dim NewDepth(640, 480) As Short

            For x = 0 To 640 - 1
                For y = 0 To 480 - 1
                    NewDepth(x, y) = Field(x + y * 640)
                Next
            Next

            For x = 0 To 640 - 1
                For y = 0 To 480 - 1
                    Field(x + y * 640) = NewDepth(x, 479 - y)
                Next
            Next

            Return True
        End Function

        ''' <summary>
        ''' Draws onto the given image itself and returns that same object: a two-pixel GreenYellow
        ''' centre cross and one-pixel green lines at the quarter and three-quarter positions.
        ''' Graphics.FromImage requires a non-indexed pixel format.
        ''' </summary>
        Public Function PictureDrawLine(ByVal img As Image) As Image

            If img Is Nothing Then Return Nothing

            Dim gr As Graphics
            Dim x, y As Integer
            gr = Graphics.FromImage(img)

            ' For 640×480 with no shift: centre lines at x 320/321 and y 240/241, quarter lines at
            ' x 160 and 480 and at y 120 and 360.
            x = img.Width / 2 + PictureDrawLineCenterX
            y = img.Height / 2 + PictureDrawLineCenterY

            gr.DrawLine(Pens.GreenYellow, x, 0, x, img.Height)
            gr.DrawLine(Pens.GreenYellow, x + 1, 0, x + 1, img.Height)
            gr.DrawLine(Pens.GreenYellow, 0, y, img.Width, y)
            gr.DrawLine(Pens.GreenYellow, 0, y + 1, img.Width, y + 1)

            x = img.Width / 4 * 1 + PictureDrawLineCenterX
            y = img.Height / 4 * 1 + PictureDrawLineCenterY

            gr.DrawLine(Pens.Green, x, 0, x, img.Height)
            gr.DrawLine(Pens.Green, 0, y, img.Width, y)

            x = img.Width / 4 * 3 + PictureDrawLineCenterX
            y = img.Height / 4 * 3 + PictureDrawLineCenterY

            gr.DrawLine(Pens.Green, x, 0, x, img.Height)
            gr.DrawLine(Pens.Green, 0, y, img.Width, y)

            gr.Dispose()


            Return img

        End Function

        ''' <summary>
        ''' lineNumber and PixelNumber are treated as offsets from the image centre, since they are
        ''' divided directly by the half-size. The structure is returned as Object.
        ''' </summary>
        Public Function RealWorldXYZ(ByVal Depth As Double, ByVal lineNumber As Integer, ByVal PixelNumber As Integer)

            Dim MeszachsenX As Integer = 640
            Dim MeszachsenY As Integer = 480

            Dim Mitte_x As Integer = MeszachsenX / 2
            Dim Mitte_y As Integer = MeszachsenY / 2

            Dim Kinect_Winkel_x As Integer = 57
            Dim Kinect_Winkel_y As Integer = 48

            ' Each angle is halved in degrees (57 / 2 = 28.5) and converted to radians before Tan.
            Dim scaleTan_X As Double = System.Math.Tan(Kinect_Winkel_x / 2 * (System.Math.PI / 180))
            Dim scaleTan_Y As Double = System.Math.Tan(Kinect_Winkel_y / 2 * (System.Math.PI / 180))

            ' Depth 1000 at PixelNumber 160 gives 1000 × tan(28.5°) × 0.5, which is about 271.5,
            ' stored as 271.
            GetXYZ.x = Depth * scaleTan_X * (PixelNumber / Mitte_x)
            GetXYZ.y = Depth * scaleTan_Y * (lineNumber / Mitte_y)
            GetXYZ.z = Depth

            Return GetXYZ

        End Function

        ''' <summary>
        ''' Adds, character by character, the code of the password character at the same position,
        ''' with the password repeating, and wraps sums above 255 by subtracting 255. An empty
        ''' password returns an empty string.
        ''' </summary>
        Public Function EncodeString(ByVal strToEncode As String, ByVal strPassword As String) As String

            Dim i As Long, intHilf As Integer, strHilf As String
            Dim Password() As Integer

            If Len(strPassword) = 0 Then Return ""

            ReDim Password(Len(strPassword))
            ' Umwandeln des Kennwortes in ein Array aus ASCII-Werten:
            For i = 1 To UBound(Password)
                ' Right$ keeps the text from position i onward, so Asc returns the i-th character;
                ' slot 0 of the array stays unused.
                Password(i) = Asc(Right$(strPassword, Len(strPassword) - i + 1))
            Next

            strHilf = ""

            ' Verschlüsseln:
            For i = 1 To Len(strToEncode)
                ' 'A' (65) with a password code of 107 gives 172; a sum of 300 would wrap to 45.
                intHilf = addToIndex(Asc(Right$(strToEncode, Len(strToEncode) - i + 1)), VirtPos(i, Password))
                strHilf = strHilf & Chr(intHilf)
            Next
            EncodeString = strHilf
        End Function

        ''' <summary>
        ''' Reverses EncodeString with the same password: 172 - 107 gives 65, and 45 - 100 gives -55
        ''' + 255 = 200. An empty input or password returns an empty string.
        ''' </summary>
        Public Function DecodeString(ByVal strToDecode As String, ByVal strPassword As String) As String

            Dim i As Long, intHilf As Integer, strHilf As String
            Dim Password() As Integer

            strHilf = ""
            If Len(strToDecode) = 0 Or Len(strPassword) = 0 Then Return ""

            ReDim Password(Len(strPassword))

            ' Umwandeln des Kennwortes in ein Array aus ASCII-Werten:
            For i = 1 To UBound(Password)
                Password(i) = Asc(Right$(strPassword, Len(strPassword) - i + 1))
            Next

            ' Entschlüsseln:
            For i = 1 To Len(strToDecode)
                intHilf = GetOfIndex(Asc(Right$(strToDecode, Len(strToDecode) - i + 1)), VirtPos(i, Password))
                strHilf = strHilf & Chr(intHilf)
            Next
            DecodeString = strHilf
        End Function

        ''' <summary>
        ''' Subtraction that adds 255 when the result would be negative, mirroring addToIndex.
        ''' </summary>
        Private Function GetOfIndex(ByVal i As Integer, ByVal j As Integer) As Integer
            If i - j < 0 Then
                GetOfIndex = i - j + 255
            Else
                GetOfIndex = i - j
            End If
        End Function

        ''' <summary>
        ''' Maps position i onto 1..UBound(a) by subtracting the password length until it fits: with
        ''' 3 password characters, 7 goes to 4 and then to 1.
        ''' </summary>
        Private Function VirtPos(ByVal i As Long, ByVal a() As Integer) As Integer
            If i > UBound(a) Then
                VirtPos = VirtPos(i - UBound(a), a)
            Else
                VirtPos = a(i)
            End If
        End Function

        ''' <summary>
        ''' Addition that subtracts 255 when the sum exceeds 255; GetOfIndex undoes this.
        ''' </summary>
        Private Function addToIndex(ByVal i As Integer, ByVal j As Integer) As Integer
            If i + j > 255 Then
                addToIndex = i + j - 255
            Else
                addToIndex = i + j
            End If
        End Function

    End Module

End Namespace
