' Turns one captured depth frame into saved and exported files. The frame is `depthsCopy`, 640 by
' 480 values stored row by row and shown as millimetres divided by 10. It comes with colour and
' display pictures. `btnSave` filters the depths by `MinDistance`/`MaxDistance` and writes a
' height grid to Measure3D.dat, then copies it to the recordset path built from frm_Monitor's path
' and number labels. It also saves JPEGs, an optional note and an answer file, then may chain into
' the R3D and PLY saves. The PLY exporters write PLYViewer.ply, which `btnSavePLY` copies and
' `btnMeshlabServer` converts, so those two depend on an export having run first. `depthsCopy` and
' both bounds must be set by the caller before any button is used.
Imports System.IO
Imports System.Windows.Forms
Imports System
Imports System.Runtime.InteropServices
Imports Microsoft.Kinect

Public Class frm_Record
    ''' <summary>
    ''' Indexed as x + y * 640, so it needs at least 307200 elements; every loop here reads columns
    ''' 0 to 639 and rows 0 to 479.
    ''' </summary>
    Public depthsCopy() As Short
    ''' <summary>
    ''' Inclusive depth bounds in the same units as depthsCopy. Values outside them are zeroed
    ''' before saving or exporting. With both left at 0, only zero depths pass the filter.
    ''' </summary>
    Public MaxDistance As Integer = 0
    Public MinDistance As Integer = 0
    ''' <summary>
    ''' Set by the thumbnail clicks: 1 colour, 2 display, 3 current, and 0 until one is clicked.
    ''' Export_PLY_Color shifts by the SetPoint offsets only for 1.
    ''' </summary>
    Public DisplayPicture As Integer

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reads the INI switch that decides whether the external converter button is offered at all.
    ''' </summary>
    Private Sub frm_Record_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.btnMeshlabServer.Visible = INI.bas_INI_Function.INI_Read_Boolean("PLYSettings", "ShowConvertButton", True)
        If INI.bas_INI_Function.INI_Read_Boolean("Settings", "ExpertDisplay", False) = True Then

        End If
    End Sub

    Private Sub imgAnzeige_Click(sender As Object, e As EventArgs) Handles imgAnzeige.Click


    End Sub

    ''' <summary>
    ''' Writes the height grid, images, note and answer file for the current recordset in that
    ''' order. It then offers the R3D and PLY saves and either prepares the next recordset or ends
    ''' the program.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim datei As Integer = FreeFile()
        Dim Pfad As String
        Dim Pfad1 As String
        Dim Pfad_Origin As String
        Dim i As Integer

        Dim MaxTiefe As Integer = 10000
        Dim MinTiefe As Integer = 0

        Dim x As Integer = 0
        Dim y As Integer = 0
        Dim Notiz As String = ""
        Dim ImageArray(,) As Short
        Dim SavequalityM As Integer
        ' VB upper bounds are inclusive, so this is 641 by 481; only indices 0 to 639 and 0 to 479
        ' are ever used.
        ReDim ImageArray(640, 480)
        ' Chooses the grid density below: 0 keeps every pixel, 1 every second, 2 every fourth. Any
        ' other value leaves the file empty.
        SavequalityM = INI.bas_INI_Function.INI_Read_Integer("Settings", "ExportQuality", 1)

        'Signal Files: Depths, RGB, Display
        x = 0

        ' Copies the flat row-major buffer into an (x, y) grid so the filters below can index by
        ' column and row.
        Do
            y = 0
            Do
                ImageArray(x, y) = depthsCopy((x) + y * 640)
                y += 1
            Loop Until y > 479

            x += 1
        Loop Until x > 639

        Me.Cursor = Cursors.WaitCursor

        ' Zeroes depths outside the bounds and finds the extremes. Despite the names, MinTiefe
        ' ends as the largest kept depth and MaxTiefe as the smallest nonzero one below 10000.
        x = 0
        Do
            y = 0
            Do
                If ImageArray(x, y) > MaxDistance Or ImageArray(x, y) < MinDistance Then
                    ImageArray(x, y) = 0
                End If
                If ImageArray(x, y) > MinTiefe Then MinTiefe = ImageArray(x, y)
                If ImageArray(x, y) < MaxTiefe And ImageArray(x, y) <> 0 Then MaxTiefe = ImageArray(x, y)
                y += 1
            Loop Until y > 479
            x += 1
        Loop Until x > 639

        pbStatus.Minimum = 0
        pbStatus.Value = 0
        pbStatus.Maximum = 480
        pbStatus.Visible = True

        ' The target name is the monitor path, then "1_", the recordset number and "_P.dat". The
        ' grid is first written next to the executable and copied here afterwards.
        Pfad = Trim(frm_Monitor.lblPath.Text) & "1_" & Trim(frm_Monitor.lblRecordsetNumber.Text) & "_P.dat"
        Pfad_Origin = Pfad
        Pfad1 = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Measure3D.dat"

        datei = FreeFile()
        FileOpen(datei, Pfad1, OpenMode.Output)
        Select Case SavequalityM

            Case 0
                ' The header gives rows, then columns, then the two depth extremes. Rows 0 to 479
                ' are written, 480 as the header says.
                PrintLine(datei, "480", "640")
                PrintLine(datei, MaxTiefe, MinTiefe)

                i = 0
                Do
                    pbStatus.Value = i
                    x = 0
                    Do
                        ' Holes take the largest depth so they come out as 0, and nearer points
                        ' come out positive. Example: with a largest depth of 1800, a pixel at
                        ' 1500 writes 300 and a hole writes 0.
                        If ImageArray(x, i) = 0 Then ImageArray(x, i) = MinTiefe
                        Print(datei, MinTiefe - ImageArray(x, i))
                        x += 1
                    Loop Until x > 639

                    i += 1
                Loop Until i > 479

            Case 1

                PrintLine(datei, "240", "320")
                PrintLine(datei, MaxTiefe, MinTiefe)

                ' Rows 1, 3, …, 479 and columns 0, 2, …, 638 give exactly the 240 by 320 values
                ' the header announces.
                i = 1
                Do
                    pbStatus.Value = i
                    x = 0
                    Do
                        If ImageArray(x, i) = 0 Then ImageArray(x, i) = MinTiefe
                        Print(datei, MinTiefe - ImageArray(x, i))
                        x += 2
                    Loop Until x > 639

                    i += 2
                Loop Until i > 479


            Case 2

                PrintLine(datei, "120", "160")
                PrintLine(datei, MaxTiefe, MinTiefe)

                ' Rows 1, 5, …, 477 and columns 0, 4, …, 636 give 120 rows of 160 values, matching
                ' the header.
                i = 1
                Do
                    pbStatus.Value = i
                    x = 0
                    Do
                        If ImageArray(x, i) = 0 Then ImageArray(x, i) = MinTiefe
                        Print(datei, MinTiefe - ImageArray(x, i))
                        x += 4
                    Loop Until x > 639

                    i += 4
                Loop Until i > 479
        End Select
        ' Neue Dateien erzeugen
        FileClose()
        ' FileClose without arguments closes every file opened through FileOpen, so Measure3D.dat
        ' is complete before the copy.
        pbStatus.Visible = False

        Try
            ' Copy errors, for example a missing recordset folder, are shown to the user and the
            ' save carries on with the images.
            FileCopy(Pfad1, Pfad)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Pfad = Trim(frm_Monitor.lblPath.Text) & "1_" & Trim(frm_Monitor.lblRecordsetNumber.Text) & "_0_P.jpg"

        Try
            ' A missing image makes Save throw, and that is reported the same way; the colour
            ' picture becomes _0_P.jpg and the large display picture _1_P.jpg.
            Me.imgColor.Image.Save(Pfad, System.Drawing.Imaging.ImageFormat.Jpeg)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Pfad = Trim(frm_Monitor.lblPath.Text) & "1_" & Trim(frm_Monitor.lblRecordsetNumber.Text) & "_1_P.jpg"

        Try
            Me.imgAnzeige.Image.Save(Pfad, System.Drawing.Imaging.ImageFormat.Jpeg)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' The note dialog is prefilled with balance board readings and the monitor's measure
        ' labels when those are in use. A note that is blank after trimming writes no file.
        If INI.bas_INI_Function.INI_Read_Boolean("Settings", "CheckSaveNote", True) Then
            Dim frmNote As frm_Note = New frm_Note
            Dim Outputstring As String = ""

            If Renrotor.bas_Function.UseBalanceBoard = True Then
                Outputstring = Outputstring & "Front: " & frm_Monitor.lblBBTL.Text & "        " & frm_Monitor.lblBBTR.Text & vbNewLine
                Outputstring = Outputstring & "Total:   " & frm_Monitor.lblBBTotal.Text & vbNewLine
                Outputstring = Outputstring & "Back : " & frm_Monitor.lblBBBL.Text & "        " & frm_Monitor.lblBBBR.Text & vbNewLine
                Outputstring = Outputstring & "COG: Left/Right" & frm_Monitor.cog_horizental.Text & " Front/Back " & frm_Monitor.cog_vertikal.Text & vbNewLine
            End If
            If frm_Monitor.grpMeasure.Visible = True Then
                Outputstring = Outputstring & "LU: " & frm_Monitor.lblLeftUp.Text & " | U: " & frm_Monitor.lblDiffUp.Text & " | RU: " & frm_Monitor.lblRightUp.Text & vbNewLine
                Outputstring = Outputstring & "    " & frm_Monitor.lblDiffLeft.Text & "         |          |        " & frm_Monitor.lblDiffRight.Text & vbNewLine
                Outputstring = Outputstring & "LD: " & frm_Monitor.lblLeftDown.Text & " | D: " & frm_Monitor.lblDiffDown.Text & " | RD:" & frm_Monitor.lblRightDown.Text & vbNewLine
            End If

            frmNote.TextBox.Text = Outputstring
            frmNote.ShowDialog()
            Notiz = Trim(frmNote.TextBox.Text)
            frmNote = Nothing


            If Trim(Notiz) <> "" Then
                Pfad = Trim(frm_Monitor.lblPath.Text) & "1_" & Trim(frm_Monitor.lblRecordsetNumber.Text) & "_Note.txt"

                datei = FreeFile()
                FileOpen(datei, Pfad, OpenMode.Output)
                PrintLine(datei, Notiz)
                FileClose()
            End If
        End If

        'Datei für Position in Client übergeben
        Pfad = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\BodyScanXAnswer.txt"
        ' Overwritten on every save with only the current date and time.
        datei = FreeFile()
        FileOpen(datei, Pfad, OpenMode.Output)
        PrintLine(datei, Now)
        FileClose()

        Me.Cursor = Cursors.Default
        ' Tag "1" marks a finished save; the R3D and PLY prompts below only appear while those
        ' buttons still carry an empty Tag.
        btnSave.BackColor = Color.GreenYellow
        btnSave.Tag = "1"

        If INI.bas_INI_Function.INI_Read_Boolean("Settings", "CheckSaveR3D", True) Then
            If btnSaveR3D.Tag = "" Then
                If MsgBox("Do you like to save R3D-File to client?", MsgBoxStyle.YesNo, "Renrotor") = MsgBoxResult.Yes Then
                    ' Called directly, so the R3D save runs with this button's sender and event
                    ' arguments.
                    btnSaveR3D_Click(sender, e)
                End If
            End If
        End If
        If INI.bas_INI_Function.INI_Read_Boolean("Settings", "CheckPLYtoClient", True) Then
            If btnSavePLY.Tag = "" Then
                If MsgBox("Do you like to save PLY-File to client?", MsgBoxStyle.YesNo, "Renrotor") = MsgBoxResult.Yes Then
                    btnSavePLY_Click(sender, e)
                End If
            End If
        End If


        ' In multi-measurement mode the monitor gets the next free recordset number and only this
        ' form closes. Otherwise AutoEnd closes both forms, and End stops the process at once.
        If INI.bas_INI_Function.INI_Read_Boolean("Settings", "MultiMeasurement", False) = True Then
            frm_Monitor.lblRecordsetNumber.Text = Renrotor.bas_Function.Finde_Naechste_Nummer(frm_Monitor.lblPath.Text)
            Me.Close()
        Else
            If INI.bas_INI_Function.INI_Read_Boolean("Settings", "AutoEnd", True) Then
                Me.Close()
                frm_Monitor.Close()
                End
            End If
        End If

    End Sub

    ''' <summary>
    ''' Shows the depth under the cursor in cm; it assumes picture box pixels map one to one onto
    ''' the 640 by 480 buffer. Example: X 100, Y 2 reads index 1380, and a value of 1234 shows
    ''' "123.4 cm".
    ''' </summary>
    Private Sub imgAnzeige_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles imgAnzeige.MouseMove
        Dim ColorBitmap As Bitmap
        If Not IsNothing(imgAnzeige.Image) Then
            ColorBitmap = New Bitmap(imgAnzeige.Image)
            If e.X > 0 And e.Y > 0 Then
                Try
                    ' Positions past the buffer throw; the exception is swallowed, so the label
                    ' keeps its last text.
                    lblDepth.Text = (depthsCopy((e.X) + e.Y * 640) / 10).ToString("0.0") & " cm"
                Catch ex As Exception

                End Try

            End If
            ColorBitmap.Dispose()
        End If

    End Sub

    Private Sub btnExportPLY_Click(sender As Object, e As EventArgs) Handles btnExportPLY.Click

        Export_PLY()

    End Sub

    ''' <summary>
    ''' Writes an uncoloured ASCII PLY point cloud of the in-range depths to PLYViewer.ply and opens
    ''' it through StartMeshLab.
    ''' </summary>
    Private Sub Export_PLY()
        Dim PLYFile As String
        Dim ImageArray(,) As Short
        Dim point As Integer
        Dim file As Integer
        Dim ShortDepth As Short
        Dim Y_Distance As Short
        Dim Z_Distance As Short

        Dim CRLF As Boolean

        ' True gives CRLF line ends with tab-separated vertices; false gives LF line ends with
        ' space-separated vertices.
        CRLF = INI.bas_INI_Function.INI_Read_Boolean("PLYSettings", "CRLF", True)

        PLYFile = ""
        file = 0

        Me.Cursor = Cursors.WaitCursor

        point = 0
        ReDim ImageArray(640, 480)

        Dim x As Integer = 0
        Dim y As Integer = 0

        x = 0
        Do
            y = 0
            Do
                ImageArray(x, y) = depthsCopy((x) + y * 640)
                y += 1
            Loop Until y > 479

            x += 1
        Loop Until x > 639


        x = 0
        Do
            y = 0
            Do
                ' Counts the vertices for the header in the same pass that zeroes out-of-range
                ' depths. Only values above 0 are written later, so the count and the rows agree
                ' when MinDistance is above 0.
                If ImageArray(x, y) <= MaxDistance And ImageArray(x, y) >= MinDistance Then
                    point += 1
                Else
                    ImageArray(x, y) = 0
                End If
                y += 1
            Loop Until y > 479
            x += 1
        Loop Until x > 639

        pbStatus.Minimum = 0
        pbStatus.Value = 0
        pbStatus.Maximum = 480
        pbStatus.Visible = True

        ' Falls back to the application folder when the configured directory is missing.
        ' btnSavePLY and btnMeshlabServer build the same path, so they find this file.
        PLYFile = INI.bas_INI_Function.INI_Read_String("PLYSettings", "PLYViewerPath", "")
        If System.IO.Directory.Exists(PLYFile) = False Then PLYFile = System.Windows.Forms.Application.StartupPath
        PLYFile &= System.IO.Path.DirectorySeparatorChar & "PLYViewer.ply"

        file = FreeFile()
        FileOpen(file, PLYFile, OpenMode.Output)
        If CRLF Then
            PrintLine(file, "ply")
            PrintLine(file, "format ascii 1.0")
            PrintLine(file, "comment Created by Renrotor v" & Application.ProductVersion)
            PrintLine(file, "element vertex " & point.ToString)
            PrintLine(file, "property float x")
            PrintLine(file, "property float y")
            PrintLine(file, "property float z")
            PrintLine(file, "end_header")
        Else
            Print(file, "ply" & vbLf)
            Print(file, "format ascii 1.0" & vbLf)
            Print(file, "comment Created by Renrotor v" & Application.ProductVersion & vbLf)
            Print(file, "element vertex " & point.ToString & vbLf)
            Print(file, "property float x" & vbLf)
            Print(file, "property float y" & vbLf)
            Print(file, "property float z" & vbLf)
            Print(file, "end_header" & vbLf)
        End If




        y = 0
        Do
            ' Vertices are written row by row, left to right, skipping zeroed pixels.
            pbStatus.Value = y
            x = 0
            Do
                If ImageArray(x, y) > 0 Then
                    ShortDepth = ImageArray(x, y)
                    ' Offsets from the image centre (320, 240). Assigning to Short rounds the
                    ' Double and throws OverflowException past 32767. Example: x 420, y 40, depth
                    ' 1510 gives 1500 after the -10, so Z_Distance = 200 * 1500 * 0.0021 = 630
                    ' and Y_Distance = 100 * 1500 * 0.0021 = 315.
                    Z_Distance = (240 - y) * (ShortDepth + Renrotor.bas_Function.minDistancePLY) * Renrotor.bas_Function.scaleFactor
                    Y_Distance = (x - 320) * (ShortDepth + Renrotor.bas_Function.minDistancePLY) * Renrotor.bas_Function.scaleFactor
                    If chkFlipPLY.Checked Then Y_Distance = -Y_Distance

                    ' Because the targets are Short, the formatted text converts straight back to
                    ' whole numbers, so every vertex coordinate is written without decimals.
                    ShortDepth = FormatNumber(ShortDepth, 2)
                    Y_Distance = FormatNumber(Y_Distance, 2)
                    Z_Distance = FormatNumber(Z_Distance, 2)

                    ' The depth becomes the PLY z value, the horizontal offset x and the vertical
                    ' offset y.
                    Dim ZText As String = Replace(ShortDepth.ToString, ",", ".")
                    Dim YText As String = Replace(Z_Distance.ToString, ",", ".")
                    Dim XText As String = Replace(Y_Distance.ToString, ",", ".")

                    If CRLF Then
                        PrintLine(file, String.Format("{0}" & vbTab & "{1}" & vbTab & "{2}", XText, YText, ZText))
                    Else
                        Print(file, String.Format("{0} {1} {2}", XText, YText, ZText) & vbLf)
                    End If
                End If
                x += 1

            Loop Until x > 639

            y += 1

        Loop Until y > 479


        ' Two empty lines end the file in the chosen line-end style.
        If CRLF Then
            PrintLine(file, "")
            PrintLine(file, "")
        Else
            Print(file, vbLf)
            Print(file, vbLf)
        End If
        FileClose()
        pbStatus.Visible = False
        Me.Cursor = Cursors.Default

        Renrotor.bas_Function.StartMeshLab(PLYFile)

        Me.Refresh()
    End Sub


    ''' <summary>
    ''' Same export as Export_PLY but with red, green and blue per vertex, sampled from the picture
    ''' currently shown in imgAnzeige.
    ''' </summary>
    Private Sub Export_PLY_Color()
        Dim picture_plot As Bitmap
        Dim PLYFile As String
        Dim ImageArray(,) As Short
        Dim point As Integer
        Dim file As Integer
        Dim Y_Distance As Short
        Dim Z_Distance As Short

        Dim CRLF As Boolean
        ' Int64 keeps the depth sum unrounded until the products are stored in the Short
        ' distances.
        Dim Deep As Int64
        Dim XDeep As Integer
        Dim YDeep As Integer
        Dim Color As Color


        CRLF = INI.bas_INI_Function.INI_Read_Boolean("PLYSettings", "CRLF", True)
        PLYFile = ""
        file = 0

        Me.Cursor = Cursors.WaitCursor

        point = 0
        ' Works on a copy of the shown picture, which is disposed at the end. GetPixel below needs
        ' it to be at least 640 by 480.
        picture_plot = New Bitmap(imgAnzeige.Image)

        ReDim ImageArray(640, 480)

        Dim x As Integer = 0
        Dim y As Integer = 0

        x = 0
        Do
            y = 0
            Do
                ImageArray(x, y) = depthsCopy((x) + y * 640)
                y += 1
            Loop Until y > 479

            x += 1
        Loop Until x > 639


        x = 0
        Do
            y = 0
            Do
                If ImageArray(x, y) <= MaxDistance And ImageArray(x, y) >= MinDistance Then
                    point += 1
                Else
                    ImageArray(x, y) = 0
                End If
                y += 1
            Loop Until y > 479
            x += 1
        Loop Until x > 639

        pbStatus.Minimum = 0
        pbStatus.Value = 0
        pbStatus.Maximum = 480
        pbStatus.Visible = True

        PLYFile = INI.bas_INI_Function.INI_Read_String("PLYSettings", "PLYViewerPath", "")
        If System.IO.Directory.Exists(PLYFile) = False Then PLYFile = System.Windows.Forms.Application.StartupPath
        PLYFile &= System.IO.Path.DirectorySeparatorChar & "PLYViewer.ply"

        file = FreeFile()
        FileOpen(file, PLYFile, OpenMode.Output)
        If CRLF Then
            PrintLine(file, "ply")
            PrintLine(file, "format ascii 1.0")
            PrintLine(file, "comment Created by Renrotor v" & Application.ProductVersion)
            PrintLine(file, "element vertex " & point.ToString)
            PrintLine(file, "property float x")
            PrintLine(file, "property float y")
            PrintLine(file, "property float z")
            PrintLine(file, "property uchar red")
            PrintLine(file, "property uchar green")
            PrintLine(file, "property uchar blue")
            PrintLine(file, "end_header")
        Else
            Print(file, "ply" & vbLf)
            Print(file, "format ascii 1.0" & vbLf)
            Print(file, "comment Created by Renrotor v" & Application.ProductVersion & vbLf)
            Print(file, "element vertex " & point.ToString & vbLf)
            Print(file, "property float x" & vbLf)
            Print(file, "property float y" & vbLf)
            Print(file, "property float z" & vbLf)
            Print(file, "property uchar red" & vbLf)
            Print(file, "property uchar green" & vbLf)
            Print(file, "property uchar blue" & vbLf)
            Print(file, "end_header" & vbLf)
        End If




        y = 0
        Do
            pbStatus.Value = y
            x = 0
            Do
                If ImageArray(x, y) > 0 Then
                    Deep = ImageArray(x, y)
                    Z_Distance = (240 - y) * (Deep + Renrotor.bas_Function.minDistancePLY) * Renrotor.bas_Function.scaleFactor
                    If chkFlipPLY.Checked Then
                        ' Flipping negates the horizontal offset, mirroring the cloud left to
                        ' right, as in Export_PLY.
                        Y_Distance = -((x - 320) * (Deep + Renrotor.bas_Function.minDistancePLY) * Renrotor.bas_Function.scaleFactor)
                    Else
                        Y_Distance = (x - 320) * (Deep + Renrotor.bas_Function.minDistancePLY) * Renrotor.bas_Function.scaleFactor
                    End If

                    Deep = FormatNumber(Deep, 2)
                    Y_Distance = FormatNumber(Y_Distance, 2)
                    Z_Distance = FormatNumber(Z_Distance, 2)


                    Dim ZText As String = Replace(Deep.ToString, ",", ".")
                    Dim YText As String = Replace(Z_Distance.ToString, ",", ".")
                    Dim XText As String = Replace(Y_Distance.ToString, ",", ".")

                    ' Display and current pictures are sampled at the depth pixel itself. The
                    ' colour picture is first shifted by the SetPoint offsets; for example, an
                    ' XDifference of 10 samples column 110 for depth column 100.
                    If DisplayPicture <> 1 Then
                        Color = picture_plot.GetPixel(x, y)
                    Else
                        XDeep = x + Renrotor.bas_Function.SetPoint.XDifference
                        YDeep = y + Renrotor.bas_Function.SetPoint.YDifference
                        ' Shifted positions at column or row 0 or beyond the frame are skipped, so
                        ' the vertex keeps the colour of the last pixel sampled, or black before
                        ' any.
                        If XDeep < 640 And XDeep > 0 And YDeep < 480 And YDeep > 0 Then
                            Color = picture_plot.GetPixel(XDeep, YDeep)
                        End If
                    End If

                    If CRLF Then
                        ' Colour channels follow the three coordinates in the same order as the
                        ' header properties.
                        PrintLine(file, XText & vbTab & YText & vbTab & ZText & vbTab & Color.R & vbTab & Color.G & vbTab & Color.B)
                    Else
                        Print(file, XText & " " & YText & " " & ZText & " " & Color.R & " " & Color.G & " " & Color.B & vbLf)
                    End If
                End If
                x += 1

            Loop Until x > 639

            y += 1

        Loop Until y > 479


        If CRLF Then
            PrintLine(file, "")
            PrintLine(file, "")
        Else
            Print(file, vbLf)
            Print(file, vbLf)
        End If
        FileClose()
        picture_plot.Dispose()
        pbStatus.Visible = False
        Me.Cursor = Cursors.Default

        Renrotor.bas_Function.StartMeshLab(PLYFile)

        Me.Refresh()

    End Sub


    ''' <summary>
    ''' Exports with colour; the plain Export_PLY is reached through btnExportPLY.
    ''' </summary>
    Private Sub btnExportNOMODIFY_Click(sender As Object, e As EventArgs) Handles btnExportNOMODIFY.Click
        Export_PLY_Color()
    End Sub

    Private Sub imgCurrent_Click(sender As Object, e As EventArgs) Handles imgCurrent.Click
        imgAnzeige.Image = imgCurrent.Image
        DisplayPicture = 3
    End Sub

    Private Sub imgDisplay_Click(sender As Object, e As EventArgs) Handles imgDisplay.Click
        imgAnzeige.Image = imgDisplay.Image
        DisplayPicture = 2
    End Sub

    ''' <summary>
    ''' Putting the colour picture in the large view makes it the colour source for the next
    ''' coloured export and turns on the SetPoint shift there.
    ''' </summary>
    Private Sub imgColor_Click(sender As Object, e As EventArgs) Handles imgColor.Click
        imgAnzeige.Image = imgColor.Image
        DisplayPicture = 1
    End Sub

    ''' <summary>
    ''' Copies PLYViewer.ply to the recordset as "_P.ply". A coloured export runs first only when
    ''' that file does not exist, so any earlier export is copied unchanged. Copy errors here are
    ''' not caught.
    ''' </summary>
    Private Sub btnSavePLY_Click(sender As Object, e As EventArgs) Handles btnSavePLY.Click
        Dim PLYSource As String
        Dim PLYDest As String

        PLYSource = INI.bas_INI_Function.INI_Read_String("PLYSettings", "PLYViewerPath", "")
        If System.IO.Directory.Exists(PLYSource) = False Then PLYSource = System.Windows.Forms.Application.StartupPath
        PLYSource &= System.IO.Path.DirectorySeparatorChar & "PLYViewer.ply"

        PLYDest = Trim(frm_Monitor.lblPath.Text) & "1_" & Trim(frm_Monitor.lblRecordsetNumber.Text) & "_P.ply"

        If System.IO.File.Exists(PLYSource) = False Then Export_PLY_Color()

        FileCopy(PLYSource, PLYDest)

        btnSavePLY.BackColor = Color.GreenYellow
        btnSavePLY.Tag = "1"

    End Sub

    ''' <summary>
    ''' Saves the filtered depths through CompareSave, copies them to the recordset as ".r3d" and
    ''' stores both pictures beside it.
    ''' </summary>
    Private Sub btnSaveR3D_Click(sender As Object, e As EventArgs) Handles btnSaveR3D.Click
        Dim PathWOE As String
        Dim SavePath As String

        ' The recordset name without extension; the pictures become this plus "1.jpg" and "2.jpg".
        PathWOE = Trim(frm_Monitor.lblPath.Text) & "1_" & Trim(frm_Monitor.lblRecordsetNumber.Text) & "_P"

        SavePath = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Measure3D.dat"

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        pbStatus.Minimum = 0
        pbStatus.Value = 0
        pbStatus.Maximum = 480
        pbStatus.Visible = True

        ' CompareSave writes Measure3D.dat, the same file btnSave uses, and drives pbStatus. It
        ' stores the bounds divided by 10, so they are passed times 10, as frm_Monitor does, and
        ' load back as the slider values.
        Renrotor.bas_Function.CompareSave(depthsCopy, MinDistance * 10, MaxDistance * 10, SavePath, pbStatus)
        FileCopy(SavePath, PathWOE & ".r3d")

        ' The progress bar is reused as a two-step counter, one step for each picture.
        pbStatus.Value = 1
        pbStatus.Maximum = 2
        Try
            Me.imgColor.Image.Save(PathWOE & "1.jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        pbStatus.Value = 2
        Try
            Me.imgAnzeige.Image.Save(PathWOE & "2.jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        pbStatus.Visible = False
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        btnSaveR3D.BackColor = Color.GreenYellow
        btnSaveR3D.Tag = "1"
    End Sub

    ''' <summary>
    ''' Runs the configured external converter on PLYViewer.ply with the script and output settings
    ''' from the INI, waiting for it to finish, then offers to open the output.
    ''' </summary>
    Private Sub btnMeshlabServer_Click(sender As Object, e As EventArgs) Handles btnMeshlabServer.Click
        Dim INP_In As String
        Dim INP_EXE As String
        Dim INP_Skript As String
        Dim INP_Skript_Out As String
        Dim INP_Skript_Para As String
        Dim PLYSource As String

        PLYSource = INI.bas_INI_Function.INI_Read_String("PLYSettings", "PLYViewerPath", "")
        INP_EXE = INI.bas_INI_Function.INI_Read_String("PLYSettings", "PLYServerEXE", "")
        INP_Skript = INI.bas_INI_Function.INI_Read_String("PLYSettings", "PLYServerScript", "")
        INP_Skript_Out = INI.bas_INI_Function.INI_Read_String("PLYSettings", "PLYServerExport", "")
        INP_Skript_Para = INI.bas_INI_Function.INI_Read_String("PLYSettings", "PLYServerExportParameter", "")

        PLYSource = INI.bas_INI_Function.INI_Read_String("PLYSettings", "PLYViewerPath", "")
        If System.IO.Directory.Exists(PLYSource) = False Then PLYSource = System.Windows.Forms.Application.StartupPath
        PLYSource &= System.IO.Path.DirectorySeparatorChar & "PLYViewer.ply"

        ' A missing input only warns; the converter is still started with that path.
        If System.IO.File.Exists(PLYSource) = False Then MsgBox(PLYSource & " not found", MsgBoxStyle.Exclamation, "Renrotor")

        ' Only the input path is quoted, so output, script or parameter values containing spaces
        ' split into separate arguments.
        INP_In = "-i """ & PLYSource & """ -o " & INP_Skript_Out & " -s " & INP_Skript & " -om " & INP_Skript_Para

        Dim MeshlabServerProzess As New System.Diagnostics.Process()

        MeshlabServerProzess.StartInfo.FileName = INP_EXE
        MeshlabServerProzess.StartInfo.Arguments = INP_In

        Try
            MeshlabServerProzess.Start()
            ' Waiting here blocks the form until the converter exits. Start failures, such as an
            ' empty or wrong program path, are shown as messages.
            MeshlabServerProzess.WaitForExit()
            MeshlabServerProzess.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        If MsgBox("Do you like to start 3D Display now?", MsgBoxStyle.YesNo, "Renrotor") = MsgBoxResult.Yes Then Renrotor.bas_Function.StartMeshLab(INP_Skript_Out)
    End Sub

    Private Sub lblDepth_Click(sender As Object, e As EventArgs) Handles lblDepth.Click

    End Sub
End Class
