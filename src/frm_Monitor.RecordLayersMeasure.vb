' Turns the current depth frame (depths, 640 wide, indexed x + y * 640) into bitmaps and reads
' depths at four draggable points. The frame goes either to a modal frm_Record dialog or to the
' main or full-screen view. Both paths blank depths outside CurrentDistanceMin to
' CurrentDistanceMax. Timer_Tick redraws the balance-board centre-of-gravity display and the
' measurement readouts. The mouse handlers set the XPos/YPos pairs, chkSet0 sets the Tara values,
' and Timer_Tick and chkSet0 read the depth at those points. chkMeasurement_CheckedChanged shows
' the markers and starts or stops the shared Timer.
#Region "Imports"
Imports System.Threading
Imports Microsoft.Kinect
Imports System.Runtime.InteropServices
Imports BodyScanK.Renrotor
Imports BodyScanK.INI.bas_INI_Function
Imports System.Math
Imports System.Threading.Thread
#End Region

Partial Public Class frm_Monitor
    Inherits System.Windows.Forms.Form

#Region "Timer - recording"


    ''' <summary>
    ''' Builds a 640x480 bitmap from depths by editing one locked byte buffer. It hands that bitmap,
    ''' the range limits and the display images to a new frm_Record, then blocks until that dialog
    ''' closes.
    ''' </summary>
    Private Sub RecordFunction_Array()
        ' 30-04-2012
        ' kopieren der momentanten Tiefeninformation in ein array-Bild
        ' RecordFunction_SetPixel setzt Pixel für Pixel, die Variante mit array kopiert den gesamten Speicher

        Dim i As Integer
        Dim a As Drawing.Bitmap
        Dim bmData As System.Drawing.Imaging.BitmapData
        Dim rec As Rectangle

        Dim scaledDepth As Integer
        Dim yin As Integer
        Dim xin As Integer
        Dim ptr As IntPtr
        Dim r, g, b As Integer

        Dim Datenposition As Integer    ' Datenposition innerhalb des Arrays

        ' No frame yet: nothing is rendered and no dialog opens.
        If IsNothing(depths) Then Exit Sub

        Cursor.Current = Cursors.WaitCursor

        ' Übertrage die momentanen Variablen in die Form zum Anzeigen
        frm_Record.depthsCopy = depths
        frm_Record.MaxDistance = CurrentDistanceMax
        frm_Record.MinDistance = CurrentDistanceMin

        ' The limits are set both through frm_Record itself and on the new instance frmR; only
        ' frmR is shown below.
        Dim frmR As New frm_Record
        frmR.depthsCopy = depths
        frmR.MaxDistance = CurrentDistanceMax
        frmR.MinDistance = CurrentDistanceMin

        ' Hole den Speicher des live-Bildes:
        ' so wie WriteDepthToPicture()

        ' 32 bits a pixel: Mono's libgdiplus shows no 24-bit bitmap in a picture box.
        a = New Bitmap(640, 480, Imaging.PixelFormat.Format32bppRgb)
        rec = New Rectangle(0, 0, a.Width, a.Height)
        ' LockBits on the whole rectangle exposes the pixel memory until UnlockBits; the copy in,
        ' all edits of rgbValues and the copy back happen in between.
        bmData = a.LockBits(rec, Imaging.ImageLockMode.ReadWrite, a.PixelFormat)
        ptr = bmData.Scan0
        'Byteanzahl des Bildes feststellen
        ' stride ist die 1. Dimension des Bytearrays (width*4)
        i = Math.Abs(bmData.Stride) * a.Height
        ' Stride is width * 4 = 2560, so the buffer is 1228800 bytes and the offsets below can use
        ' width * 4 without padding.
        Dim rgbValues(i - 1) As Byte

        'Kopiere die Originaldaten als Bytearray in img
        System.Runtime.InteropServices.Marshal.Copy(ptr, rgbValues, 0, i)

        ' kopiere bildweise
        For yin = 0 To a.Height - 1
            For xin = 0 To a.Width - 1
                ' Each depth times 100 is split into base-256 digits. VB "/" divides in floating
                ' point and assigning to Integer rounds. E.g. depth 1500 gives 150000: low digit
                ' 240, then 585.94 rounds to 586, middle digit 74, then 2.29 rounds to 2, top
                ' digit 2 Mod 100 = 2.
                scaledDepth = depths(xin + yin * 640) * 100
                ' Depths outside CurrentDistanceMin to CurrentDistanceMax become black.
                If scaledDepth > CurrentDistanceMax * 100 Then scaledDepth = 0
                If scaledDepth < CurrentDistanceMin * 100 Then scaledDepth = 0
                If scaledDepth < 0 Then scaledDepth = 0
                b = scaledDepth Mod 256
                scaledDepth = scaledDepth / 256
                g = scaledDepth Mod 256
                scaledDepth = scaledDepth / 256
                r = scaledDepth Mod 100

                ' Die Speicheradresse des gewünschten Pixels berechnen
                ' Bytes pro Pixel ist 4 bei 32-Bit-Bildern
                Datenposition = (yin * a.Width + xin) * 4   ' durch Datentyp "byte" bereits *4 umgerechnet
                ' Byte 0 of a 32-bit pixel is blue, so the top digit (r) lands in blue, the middle
                ' in green and the low digit (b) in red. Depth 1500 gives blue 2, green 74, red
                ' 240. The fourth byte keeps what was copied from the new bitmap.
                rgbValues(Datenposition) = r       ' B
                rgbValues(Datenposition + 1) = g   ' G
                rgbValues(Datenposition + 2) = b   ' R

            Next
        Next

        ' Werte wieder in Image kopieren
        System.Runtime.InteropServices.Marshal.Copy(rgbValues, 0, ptr, i)

        ' Bild wieder in den Speicher von img schreiben
        a.UnlockBits(bmData)

        'Zeichnen:
        frmR.imgCurrent.Image = a
        ' The dialog also gets the live colour picture, and both imgDisplay and imgAnzeige of frmR
        ' receive the main view's current image.
        frmR.imgColor.Image = LivePicture
        frmR.imgDisplay.Image = imgDisplay.Image
        frmR.imgAnzeige.Image = imgDisplay.Image
        'Die Sekundäranzeige von frmRecord einstellen
        frmR.DisplayPicture = 2
        ' ShowDialog blocks until the dialog closes, and Dispose then frees it; only after that is
        ' the wait cursor reset.
        frmR.ShowDialog()
        frmR.Dispose()

        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Same job as RecordFunction_Array, but it draws a grey ramp pixel by pixel with SetPixel, and
    ''' only imgAnzeige and imgColor are filled.
    ''' </summary>
    Private Sub RecordFunction_SetPixel()
        ' 30-04-2012
        ' kopieren der momentanten Tiefeninformation in ein array-Bild
        ' RecordFunction_SetPixel setzt Pixel für Pixel, die Variante mit array kopiert den gesamten Speicher
        Dim a As Bitmap
        Dim z As Integer = 0
        Dim x, y As Integer

        If IsNothing(depths) Then Exit Sub

        Cursor.Current = Cursors.WaitCursor

        ' Übertrage die momentanen Variablen in die Form zum Anzeigen
        frm_Record.depthsCopy = depths
        frm_Record.MaxDistance = CurrentDistanceMax
        frm_Record.MinDistance = CurrentDistanceMin

        Dim frmR As New frm_Record
        frmR.depthsCopy = depths
        frmR.MaxDistance = CurrentDistanceMax
        frmR.MinDistance = CurrentDistanceMin

        a = New Bitmap(640, 480)
        ' x runs in the outer loop, so the frame is visited column by column; index x + y * 640
        ' still addresses row y, column x.
        For x = 0 To a.Width - 1
            For y = 0 To a.Height - 1
                frmR.depthsCopy(x + y * 640) = depths(x + y * 640)
                If depths(x + y * 640) > CurrentDistanceMax Or depths(x + y * 640) < CurrentDistanceMin Then
                    z = 0
                Else
                    ' Grey level is depth * 10 Mod 255, so it climbs from 0 and wraps every 25.5
                    ' depth units; e.g. depth 100 gives 1000 Mod 255 = 235. Depths outside the
                    ' range give 0, black.
                    z = 1.0 * ((depths(x + y * 640) * 10) Mod 255)
                End If
                ' VB Mod keeps the sign of the dividend, so a negative depth gives a negative
                ' level, which FromArgb rejects; it is clamped to 0.
                If z < 0 Then z = 0
                ' FromArgb with three values gives an opaque grey; each value must lie in 0 to
                ' 255, which the Mod and the clamp ensure.
                a.SetPixel(x, y, Drawing.Color.FromArgb(z, z, z))
            Next
        Next
        'Zeichnen:
        frmR.imgAnzeige.Image = a
        frmR.imgColor.Image = LivePicture
        frmR.ShowDialog()
        frmR.Dispose()

        Cursor.Current = Cursors.Default

    End Sub

#End Region

#Region "Layer Funktion zum tiefenabhängigen einfärben"


    ''' <summary>
    ''' Renders the current depth frame into a new 640x480 bitmap in one of three styles, optionally
    ''' blanks depths outside CurrentDistanceMin to CurrentDistanceMax, optionally highlights the
    ''' nearest region, then shows it in the full-screen or main view.
    ''' </summary>
    Private Sub LayerDisplay(ByVal TerminateBackground As Boolean, ByVal Style As Integer)
        '29.09.2012 - Funktion kombiniert um layer an- und auszuschalten und um die Ausgabe des Hintergrundes
        ' so wie RecordFunction_Array (siehe oben)
        ' um einfärben tiefenabhängig
        ' Style: 0 = einfacher grau-Layer
        ' Style: 1 = 24bit-Farbtiefe
        ' Style: 2 = Regenbogenfarben
        Dim a As Bitmap
        Dim bmData As Drawing.Imaging.BitmapData
        Dim minWert, r, g, b As Integer
        Dim ptr As IntPtr
        Dim rec As Rectangle
        Dim rgbValues() As Byte
        Dim Datenposition, sizeMem, xi, yi As Integer
        Dim tempWert As Double

        If IsNothing(depths) Then Exit Sub

        ' 32 bits a pixel, as in RecordFunction_Array.
        a = New Bitmap(640, 480, Imaging.PixelFormat.Format32bppRgb)
        rec = New Rectangle(0, 0, a.Width, a.Height)
        bmData = a.LockBits(rec, Imaging.ImageLockMode.ReadWrite, a.PixelFormat)
        ' The slider is read once per frame; 0 skips the highlight pass below.
        Dim HighlightShadow As Integer = trkHighLight.Value

        ' kopieren
        ptr = bmData.Scan0
        sizeMem = Math.Abs(bmData.Stride) * a.Height
        ReDim rgbValues(sizeMem - 1)
        System.Runtime.InteropServices.Marshal.Copy(ptr, rgbValues, 0, sizeMem)

        ' Wert suchen
        minWert = 10000
        r = 0
        g = 0
        b = 0

        ' minWert starts at 10000 and ends as the smallest nonzero depth left after blanking; if
        ' every pixel ends up zero it stays 10000.
        For yi = 0 To a.Height - 1
            For xi = 0 To a.Width - 1
                tempWert = depths(xi + yi * 640)

                ' With TerminateBackground False nothing is blanked, and Style 2 then also
                ' receives depths below CurrentDistanceMin as negative offsets.
                If TerminateBackground Then
                    If tempWert > CurrentDistanceMax Then tempWert = 0
                    If tempWert < CurrentDistanceMin Then tempWert = 0
                End If

                If tempWert < 0 Then tempWert = 0
                ' Zero is excluded because blanked pixels are zero here.
                If tempWert < minWert And tempWert <> 0 Then minWert = tempWert

                ' Style values other than 0, 1 and 2 match no case; r, g and b then keep their
                ' initial 0 and every pixel is written black.
                Select Case Style
                    Case 0
                        ' VB applies * before Mod, so this is (12.75 * depth) Mod 255: a grey ramp
                        ' that repeats every 20 depth units. E.g. depth 110 gives 1402.5 Mod 255 =
                        ' 127.5, stored as 128 after rounding.
                        tempWert = 1.275 * (tempWert * 10) Mod 255
                        b = tempWert
                        g = tempWert
                        r = tempWert

                    Case 1
                        ' Style 1 splits depth * 10 into base-256 parts. r is an exact integer
                        ' remainder, while g and b come from fractional Double values rounded on
                        ' assignment. Depth 1000: r = 10000 Mod 256 = 16, g = 390.625 Mod 256 =
                        ' 134.625, giving 135, b = 15.26 Mod 100, giving 15.
                        r = (tempWert * 10) Mod 256
                        tempWert = tempWert * 10 / 256

                        g = (tempWert * 10) Mod 256
                        tempWert = tempWert * 10 / 256

                        b = (tempWert * 10) Mod 100
                        ' A fractional remainder above 255.5 rounds to 256, which a byte cannot
                        ' hold; b stays at most 100 and r is exact, so only g needs the clamp.
                        If g > 255 Then g = 255

                    Case 2
                        If tempWert > 0 Then
                            ' Shifts depths so CurrentDistanceMin starts the colour scale and the
                            ' span up to CurrentDistanceMax is its range; zero stays black.
                            tempWert = tempWert - CurrentDistanceMin
                            ' maxTiefe is the width of the depth window, e.g. min 500 and max 1500
                            ' give 1000; it is passed with the shifted depth to MapRainbowColor.
                            Dim maxTiefe As Integer = CurrentDistanceMax - CurrentDistanceMin
                            Dim c As Color = MapRainbowColor(tempWert, maxTiefe, 0)
                            r = c.R
                            g = c.G
                            b = c.B
                        Else
                            tempWert = 0
                            r = 0
                            g = 0
                            b = 0
                        End If

                End Select

                ' Pixel (byteweise)schreiben im RAM
                Datenposition = (yi * a.Width + xi) * 4
                ' Same byte order as RecordFunction_Array: blue, green, red, with the fourth byte
                ' left as copied.
                rgbValues(Datenposition) = b
                rgbValues(Datenposition + 1) = g
                rgbValues(Datenposition + 2) = r

            Next
        Next

        ' Second pass on the raw depths: every nonzero pixel nearer than minWert plus the slider
        ' value is painted yellow, including pixels blanked above for lying below
        ' CurrentDistanceMin.
        If HighlightShadow > 0 Then
            ' Schwarz einfärben
            For yi = 0 To a.Height - 1
                For xi = 0 To a.Width - 1
                    ' If blanking zeroed every pixel, minWert is still 10000 and every nonzero raw
                    ' depth below 10000 plus the slider is marked. Example: nearest depth 800 and
                    ' slider 50 mark every raw depth from 1 to 849.
                    If depths(xi + yi * 640) < minWert + HighlightShadow And depths(xi + yi * 640) > 0 Then
                        ' Same 20-unit ramp as Style 0, with blue forced to 0.
                        tempWert = 1.275 * (depths(xi + yi * 640) * 10) Mod 255
                        b = 0
                        g = tempWert
                        r = tempWert
                        Datenposition = (yi * a.Width + xi) * 4
                        rgbValues(Datenposition) = b '  Blau
                        rgbValues(Datenposition + 1) = g  ' Grün
                        rgbValues(Datenposition + 2) = r '  Rot
                    End If
                Next
            Next
        End If

        ' wieder zurück ins Image schreiben
        Marshal.Copy(rgbValues, 0, ptr, sizeMem)
        ' The buffer must be copied back before UnlockBits; once unlocked, ptr no longer refers to
        ' the bitmap's pixels.
        a.UnlockBits(bmData)

        ' The line is drawn on the finished, unlocked bitmap.
        If chkLINE.Checked Then Call PictureDrawLine(a)

        ' Übertragen an die Anzeige:
        If frm_Vollbild_IsVisible Then
            ' Only one view receives the frame: the full-screen form while it is visible,
            ' otherwise the main imgDisplay; Invalidate makes the picture box repaint.
            frmVollBild.imgDisplay.Image = a
            frmVollBild.imgDisplay.Invalidate()
            If frmVollBild.PictureMulti = True Then frmVollBild.imgReal.Image = LivePicture

        Else
            imgDisplay.Image = a
            imgDisplay.Invalidate()

        End If

    End Sub

#End Region

#Region "Timer"

    ''' <summary>
    ''' Each tick runs two independent parts. The centre-of-gravity display runs when
    ''' chkBalanceBoard is checked and BBConnected and isRunning are true. The four-point depth
    ''' readouts run when chkMeasurement is checked.
    ''' </summary>
    Private Sub Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                            Handles Timer.Tick
        Dim g As Drawing.Graphics
        Dim rc As Rectangle = Nothing
        Dim Max_radius As Integer
        Dim sensibility_neigung As Single
        Dim winkelNullPunkt, i As Integer
        Dim BalancePositionX As Integer
        Dim BalancePositionY As Integer
        Dim l_oben, l_unten, l_rechts, l_links As Double
        Dim COG_HORY As Double
        Dim COG_VERT As Double


        ' BalanceBoard
        ' Absolutwerte
        If chkBalanceBoard.Checked = True Then
            If BBConnected And isRunning Then


                ' Each corner reading and the total are shown minus their tare values TL0, TR0,
                ' BL0, BR0 and TT0.
                lblBBTL.Text = (ws.BalanceBoardState.SensorValuesKg.TopLeft - TL0).ToString("0.0")
                lblBBTR.Text = (ws.BalanceBoardState.SensorValuesKg.TopRight - TR0).ToString("0.0")
                lblBBBL.Text = (ws.BalanceBoardState.SensorValuesKg.BottomLeft - BL0).ToString("0.0")
                lblBBBR.Text = (ws.BalanceBoardState.SensorValuesKg.BottomRight - BR0).ToString("0.0")
                lblBBTotal.Text = (ws.BalanceBoardState.WeightKg - TT0).ToString("0.0")

                ' Centerof Gravity
                l_unten = 0
                l_oben = 0
                l_rechts = 0
                l_links = 0

                l_links = ws.BalanceBoardState.SensorValuesKg.TopLeft - TL0 + (ws.BalanceBoardState.SensorValuesKg.BottomLeft - BL0)
                l_rechts = ws.BalanceBoardState.SensorValuesKg.BottomRight - BR0 + (ws.BalanceBoardState.SensorValuesKg.TopRight - TR0)
                l_unten = ws.BalanceBoardState.SensorValuesKg.BottomLeft - BL0 + (ws.BalanceBoardState.SensorValuesKg.BottomRight - BR0)
                l_oben = ws.BalanceBoardState.SensorValuesKg.TopLeft - TL0 + (ws.BalanceBoardState.SensorValuesKg.TopRight - TR0)

                ' Right-side share of the left/right sum as a percentage minus 50, so -50 is all
                ' left and +50 all right. E.g. left 30 kg, right 40 kg: 100 / 70 * 40 - 50 = 7.1.
                ' COG_VERT does the same with the bottom share.
                COG_HORY = ((100 / (l_links + l_rechts)) * (l_rechts) - 50)
                COG_VERT = ((100 / (l_unten + l_oben)) * (l_unten) - 50)

                ' Werte ohne Body auf Null stellen (Zittern des Ausschlags)
                If ws.BalanceBoardState.WeightKg < 3 Then
                    ' Below 3 kg both values become 0; this also discards any infinite or NaN
                    ' result that a zero sum above gives while the board is that light.
                    COG_HORY = 0
                    COG_VERT = 0
                End If

                cog_horizental.Text = COG_HORY.ToString("0.0")
                cog_vertikal.Text = COG_VERT.ToString("0.0")

                Max_radius = 30

                ' Bewegen der COG-Balken
                If COG_HORY <= 0 Then
                    ' Links
                    pb_cog_hor.BackColor = Color.Blue
                    ' Bar length is the group width divided by Max_radius times the offset, so an
                    ' offset of 15 spans half the width. E.g. width 300 and COG -7: width 70, left
                    ' edge 150 - 70 = 80, ending at the centre line.
                    pb_cog_hor.Width = TabGrp2.Width / Max_radius * COG_HORY * -1
                    pb_cog_hor.Left = (TabGrp2.Width / 2) - pb_cog_hor.Width
                Else
                    ' Rechts
                    pb_cog_hor.BackColor = Color.Green
                    pb_cog_hor.Left = TabGrp2.Width / 2
                    pb_cog_hor.Width = TabGrp2.Width / Max_radius * COG_HORY
                End If
                If COG_VERT <= 0 Then
                    ' oben
                    pb_cog_ver.BackColor = Color.Blue
                    pb_cog_ver.Height = TabGrp2.Height / Max_radius * COG_VERT * -1
                    pb_cog_ver.Top = (TabGrp2.Height / 2) - pb_cog_ver.Height
                Else
                    ' unten
                    pb_cog_ver.BackColor = Color.Green
                    pb_cog_ver.Top = TabGrp2.Height / 2
                    pb_cog_ver.Height = TabGrp2.Height / Max_radius * COG_VERT
                End If

                ' Horizental
                ' stellt ein array, das die letzten x-testwerte in Schwerpunktdarstellung enthält
                Static HistoryX(50) As Integer

                ' Vertikal
                ' stellt ein array, das die letzten y-testwerte in Schwerpunktdarstellung enthält
                Static HistoryY(50) As Integer

                ' Starts at 0, so the first write goes to slot 1 and slot 0 is never used.
                Static HistoryIndex As Integer

                ' The gain is read from the INI file on every tick; the default 250 gives 2.5.
                sensibility_neigung = 0.01 * INI_Read_Integer("BalanceBoard", "cogSensibility", 250)
                ' Maps the offset onto picCOG around its centre: width 200, COG 10 and gain 2.5
                ' give 100 + 2 * 25 = 150.
                BalancePositionX = CInt((picCOG.Width / 2) + ((picCOG.Width / 100) * (COG_HORY * sensibility_neigung)))
                BalancePositionY = CInt((picCOG.Height / 2) + ((picCOG.Height / 100) * (COG_VERT * sensibility_neigung)))

                ' Ring buffer over slots 1 to 50: the index advances, wraps from 50 back to 1 and
                ' overwrites the oldest point.
                HistoryIndex += 1
                If HistoryIndex > 50 Then HistoryIndex = 1
                HistoryX(HistoryIndex) = BalancePositionX
                HistoryY(HistoryIndex) = BalancePositionY

                ' The previous bitmap is disposed before a new one replaces it, so only one image
                ' is held per tick.
                If picCOG.Image IsNot Nothing Then picCOG.Image.Dispose()
                picCOG.Image = New Bitmap(picCOG.Width, picCOG.Height)  'definieren einer neuen bitmap in der Größe der picturebox
                g = Drawing.Graphics.FromImage(picCOG.Image)            'Festlegen der Grafikausgabe g auf das Bild in der picturebox
                g.Clear(Color.Black)
                ' All 50 slots are drawn, so slots not yet written still hold 0 and show as a dot
                ' at the top-left corner. Each dot's top-left corner sits on its stored point,
                ' whereas the red marker below is centred on its point.
                For i = 1 To 50

                    rc.Height = 6
                    rc.Width = 6
                    rc.X = HistoryX(i)
                    rc.Y = HistoryY(i)
                    g.FillEllipse(Brushes.Gray, rc)

                Next

                winkelNullPunkt = CInt(picCOG.Width / 2)
                Dim Kathete_y_Null As Integer = CInt(picCOG.Height / 2)

                g.DrawLine(Pens.Gray, winkelNullPunkt, 0, winkelNullPunkt, picCOG.Height)
                g.DrawLine(Pens.Gray, 0, Kathete_y_Null, picCOG.Width, Kathete_y_Null)

                ' Massenmittelpunkt
                rc.Height = 20
                rc.Width = 20
                rc.X = BalancePositionX - 10 ' abzüglich 1/2 breite (20px)
                rc.Y = BalancePositionY - 10 ' abzüglich 1/2 breite (20px)
                g.FillEllipse(Brushes.Red, rc)
                ' The Graphics object is released before Invalidate repaints picCOG with the new
                ' image.
                g.Dispose()
                picCOG.Invalidate()

            End If

        End If

        ' Tiefenmessung
        ' Messung von Punkten
        If chkMeasurement.Checked = True Then

            Dim yMM As Short
            Dim xMM As Short
            Dim zStr As String
            Dim yStr As String
            Dim xStr As String
            Dim depth As Short
            Try
                zStr = ""
                yStr = ""
                xStr = ""
                ' An X beyond 639 wraps into the next row without error. Only an index outside the
                ' whole array throws, and the Catch then empties the label.
                depth = depths(XPos + YPos * 640)
                ' A negative depth leaves all three strings empty, so the label shows only its
                ' captions.
                If depth >= 0 Then

                    ' 240 and 320 are the centre row and column of the 640x480 frame, so x and y
                    ' are signed offsets from the centre, scaled by depth plus minDistancePLY and
                    ' scaleFactor. A result outside the Short range makes CShort throw, which
                    ' empties the label.
                    yMM = CShort(((240 - YPos) * (depth + minDistancePLY)) * scaleFactor) 'Höhe?
                    xMM = CShort(((XPos - 320)) * (depth + minDistancePLY) * scaleFactor) 'Breite

                    zStr = depth.ToString("0.00")
                    xStr = xMM.ToString("0.00")
                    yStr = yMM.ToString("0.00")
                End If
                lblDepth.Text = "x: " & xStr & " - y: " & yStr & " - z: " & zStr
            Catch ex As Exception
                lblDepth.Text = ""
            End Try

            Try
                ' Each bar spans the depth window, and a depth outside it makes the Value
                ' assignment throw, so that point's label is cleared for this tick. The label
                ' shows the depth minus its tare from chkSet0 and minus the bar's Minimum.
                prbLeftUp.Maximum = CurrentDistanceMax - CurrentDistanceMin
                prbLeftUp.Value = depths(XPos1 + YPos1 * 640) - CurrentDistanceMin
                lblLeftUp.Text = (depths(XPos1 + YPos1 * 640) - TaraLeftUp - prbLeftUp.Minimum).ToString
            Catch ex As Exception
                lblLeftUp.Text = ""
            End Try
            Try
                prbRightUp.Maximum = CurrentDistanceMax - CurrentDistanceMin
                prbRightUp.Value = depths(XPos2 + YPos2 * 640) - CurrentDistanceMin
                lblRightUp.Text = (depths(XPos2 + YPos2 * 640) - TaraRightUp - prbRightUp.Minimum).ToString

            Catch ex As Exception
                lblRightUp.Text = ""
            End Try
            Try
                prbLeftDown.Maximum = CurrentDistanceMax - CurrentDistanceMin
                prbLeftDown.Value = depths(XPos3 + YPos3 * 640) - CurrentDistanceMin
                lblLeftDown.Text = (depths(XPos3 + YPos3 * 640) - TaraLeftDown - prbLeftDown.Minimum).ToString

            Catch ex As Exception
                lblLeftDown.Text = ""
            End Try
            Try
                prbRightDown.Maximum = CurrentDistanceMax - CurrentDistanceMin
                prbRightDown.Value = depths(XPos4 + YPos4 * 640) - CurrentDistanceMin
                lblRightDown.Text = (depths(XPos4 + YPos4 * 640) - TaraRightDown - prbRightDown.Minimum).ToString

            Catch ex As Exception
                lblRightDown.Text = ""
            End Try
            Try
                ' Raw depth differences between marker pairs without tare: top 1 - 2, bottom 3 -
                ' 4, left 1 - 3, right 2 - 4.
                lblDiffUp.Text = (depths(XPos1 + YPos1 * 640) - depths(XPos2 + YPos2 * 640)).ToString
            Catch ex As Exception
                lblDiffUp.Text = ""
            End Try
            Try
                lblDiffDown.Text = (depths(XPos3 + YPos3 * 640) - depths(XPos4 + YPos4 * 640)).ToString
            Catch ex As Exception
                lblDiffDown.Text = ""
            End Try
            Try
                lblDiffLeft.Text = (depths(XPos1 + YPos1 * 640) - depths(XPos3 + YPos3 * 640)).ToString

            Catch ex As Exception
                lblDiffLeft.Text = ""
            End Try
            Try
                lblDiffRight.Text = (depths(XPos2 + YPos2 * 640) - depths(XPos4 + YPos4 * 640)).ToString
            Catch ex As Exception
                lblDiffRight.Text = ""
            End Try


        End If

    End Sub

#End Region

#Region "Messung"

    Private Sub picLeftUp_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
 Handles picLeftUp.MouseMove
        ' Only a left-button drag moves the marker. The box is shifted so its centre lands under
        ' the cursor, then XPos1/YPos1 add e to the new Left/Top. E.g. Left 100, Width 10, e.X 8:
        ' Left becomes 103 and XPos1 becomes 111.
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        picLeftUp.Left = CInt((e.X) + picLeftUp.Left - (picLeftUp.Width / 2))
        picLeftUp.Top = CInt((e.Y) + picLeftUp.Top - (picLeftUp.Height / 2))
        ' X-Position ist abhängig von der Positionsänderung aus oberer Programm-Zeile:
        XPos1 = e.X + picLeftUp.Left
        YPos1 = e.Y + picLeftUp.Top
    End Sub

    ''' <summary>
    ''' Same dragging rule as picLeftUp, feeding XPos2/YPos2.
    ''' </summary>
    Private Sub picRightUp_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
Handles picRightUp.MouseMove
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        picRightUp.Left = CInt((e.X) + picRightUp.Left - (picRightUp.Width / 2))
        picRightUp.Top = CInt((e.Y) + picRightUp.Top - (picRightUp.Height / 2))
        XPos2 = e.X + picRightUp.Left
        YPos2 = e.Y + picRightUp.Top
    End Sub

    ''' <summary>
    ''' Same dragging rule, feeding XPos3/YPos3.
    ''' </summary>
    Private Sub picLeftDown_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
Handles picLeftDown.MouseMove
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        picLeftDown.Left = CInt((e.X) + picLeftDown.Left - (picLeftDown.Width / 2))
        picLeftDown.Top = CInt((e.Y) + picLeftDown.Top - (picLeftDown.Height / 2))
        XPos3 = e.X + picLeftDown.Left
        YPos3 = e.Y + picLeftDown.Top

    End Sub

    Private Sub picRightDown_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) _
Handles picRightDown.MouseHover
        lblRightDown.BackColor = Color.Red
    End Sub

    ''' <summary>
    ''' Same dragging rule, feeding XPos4/YPos4.
    ''' </summary>
    Private Sub picRightDown_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
Handles picRightDown.MouseMove
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        picRightDown.Left = CInt((e.X) + picRightDown.Left - (picRightDown.Width / 2))
        picRightDown.Top = CInt((e.Y) + picRightDown.Top - (picRightDown.Height / 2))
        XPos4 = e.X + picRightDown.Left
        YPos4 = e.Y + picRightDown.Top
    End Sub


    ''' <summary>
    ''' Checking measurement unchecks the balance board and live picture, then shows the four
    ''' markers and their group and starts the Timer that both modes share.
    ''' </summary>
    Private Sub chkMeasurement_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles chkMeasurement.CheckedChanged
        If chkMeasurement.Checked Then
            If chkBalanceBoard.Checked = True Then chkBalanceBoard.Checked = False
            If chkLivePicture.Checked = True Then chkLivePicture.Checked = False
            grpMeasure.Visible = True
            picLeftUp.Visible = True
            picRightUp.Visible = True
            picLeftDown.Visible = True
            picRightDown.Visible = True
            Timer.Enabled = True
        Else
            grpMeasure.Visible = False
            picLeftUp.Visible = False
            picRightUp.Visible = False
            picLeftDown.Visible = False
            picRightDown.Visible = False
            ' Timer nur abschalten, wenn das BalanceBoard ihn nicht mehr benötigt
            If chkBalanceBoard.Checked = False Then Timer.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Adds grpMeasure's Left and Top to each progress bar's position inside the group and parks
    ''' each marker just right of its bar. XPos/YPos are not updated here, so readings keep using
    ''' the last dragged points until a marker moves.
    ''' </summary>
    Private Sub MesspunktePositionieren()
        ' Stellt die Location der Pictureboxen neben den ProgressBars ein
        ' oberer, linker
        picLeftUp.Left = prbLeftUp.Left + prbLeftUp.Width + grpMeasure.Left
        picLeftUp.Top = prbLeftUp.Top + grpMeasure.Top

        ' oberer, rechter
        picRightUp.Left = prbRightUp.Left + prbRightUp.Width + grpMeasure.Left
        picRightUp.Top = prbRightUp.Top + grpMeasure.Top

        ' unnterer, linker
        picLeftDown.Left = prbLeftDown.Left + prbLeftDown.Width + grpMeasure.Left
        picLeftDown.Top = prbLeftDown.Top + grpMeasure.Top

        ' unnterer, rechter
        picRightDown.Left = prbRightDown.Left + prbRightDown.Width + grpMeasure.Left
        picRightDown.Top = prbRightDown.Top + grpMeasure.Top
    End Sub

    ''' <summary>
    ''' Checking stores the current depth under each marker as its tare, which Timer_Tick subtracts
    ''' in the per-point labels; unchecking resets all four to 0. This handler has no Try, so a
    ''' marker index outside depths raises out of it.
    ''' </summary>
    Private Sub chkSet0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles chkSet0.CheckedChanged
        ' No frame received yet; there is nothing to sample.
        If IsNothing(depths) Then Exit Sub
        If chkSet0.Checked = True Then
            ' Übernimmt die aktuelle Tiefeninformation
            ' im Label wird der Differenzwert angezeigt
            TaraLeftUp = depths(XPos1 + YPos1 * 640)
            TaraRightUp = depths(XPos2 + YPos2 * 640)
            TaraLeftDown = depths(XPos3 + YPos3 * 640)
            TaraRightDown = depths(XPos4 + YPos4 * 640)
        Else
            TaraLeftUp = 0
            TaraRightUp = 0
            TaraLeftDown = 0
            TaraRightDown = 0
        End If
    End Sub


#End Region


End Class
