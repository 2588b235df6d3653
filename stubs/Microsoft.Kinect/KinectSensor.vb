' Stand-in for the depth camera's library (Microsoft.Kinect): the camera and its Windows driver
' can't be had here. The sensor "sees" the frames in the folder that the environment variable
' KINECT_STANDIN_DIR names: each *.depth file is one 640x480 depth frame (307,200 little-endian
' 16-bit distances in millimetres, row by row), each *.png / *.jpg one 640x480 colour frame. They
' are replayed in name order and cycled. Without that folder no sensor is attached. Only the
' members that BodyScanK calls are here.
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Runtime.InteropServices

Public Enum ColorImageFormat
    RgbResolution640x480Fps30
    YuvResolution640x480Fps15
End Enum

Public Enum DepthImageFormat
    Resolution640x480Fps30
End Enum

Public Enum DepthRange
    [Default]
    Near
End Enum

Public Structure SkeletonPoint
    Public Z As Single
End Structure

Public Class ColorImageStream
    Friend IsEnabled As Boolean

    Public Sub Enable(ByVal format As ColorImageFormat)
        IsEnabled = True
    End Sub
End Class

Public Class DepthImageStream
    Friend IsEnabled As Boolean
    Public Property Range As DepthRange

    Public Sub Enable(ByVal format As DepthImageFormat)
        IsEnabled = True
    End Sub
End Class

Public Class KinectAudioSource
    Public Sub [Stop]()
    End Sub
End Class

''' <summary>One depth frame as the camera gives it: distance shifted left by 3, player bits 0.</summary>
Public Class DepthImageFrame
    Implements IDisposable
    Private ReadOnly pixels() As Short

    Friend Sub New(ByVal millimetres() As UShort)
        ReDim pixels(millimetres.Length - 1)
        For i = 0 To millimetres.Length - 1
            Dim raw As Integer = Math.Min(CInt(millimetres(i)), 8191) << 3
            pixels(i) = CShort(If(raw > Short.MaxValue, raw - 65536, raw))
        Next
    End Sub

    Public ReadOnly Property Width As Integer = 640
    Public ReadOnly Property Height As Integer = 480

    Public ReadOnly Property PixelDataLength As Integer
        Get
            Return pixels.Length
        End Get
    End Property

    Public Sub CopyPixelDataTo(ByVal pixelData() As Short)
        Array.Copy(pixels, pixelData, pixels.Length)
    End Sub

    ''' <summary>The stand-in replays its frames, so a disposed frame keeps its pixels.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class

''' <summary>One colour frame: 32-bit BGRA bytes, row by row.</summary>
Public Class ColorImageFrame
    Implements IDisposable
    Private ReadOnly pixels() As Byte

    Friend Sub New(ByVal picture As Bitmap)
        Using bgra As New Bitmap(Width, Height, PixelFormat.Format32bppArgb)
            Using g = Graphics.FromImage(bgra)
                g.DrawImage(picture, 0, 0, Width, Height)
            End Using
            Dim data = bgra.LockBits(New Rectangle(0, 0, Width, Height), ImageLockMode.ReadOnly, bgra.PixelFormat)
            ReDim pixels(Width * Height * 4 - 1)
            Marshal.Copy(data.Scan0, pixels, 0, pixels.Length)
            bgra.UnlockBits(data)
        End Using
    End Sub

    Public ReadOnly Property Width As Integer = 640
    Public ReadOnly Property Height As Integer = 480

    Public ReadOnly Property PixelDataLength As Integer
        Get
            Return pixels.Length
        End Get
    End Property

    Public Sub CopyPixelDataTo(ByVal pixelData() As Byte)
        Array.Copy(pixels, pixelData, pixels.Length)
    End Sub

    ''' <summary>The stand-in replays its frames, so a disposed frame keeps its pixels.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class

Public Class AllFramesReadyEventArgs
    Inherits EventArgs
    Private ReadOnly depthFrame As DepthImageFrame
    Private ReadOnly colorFrame As ColorImageFrame

    Friend Sub New(ByVal depth As DepthImageFrame, ByVal color As ColorImageFrame)
        depthFrame = depth
        colorFrame = color
    End Sub

    Public Function OpenDepthImageFrame() As DepthImageFrame
        Return depthFrame
    End Function

    Public Function OpenColorImageFrame() As ColorImageFrame
        Return colorFrame
    End Function
End Class

''' <summary>
''' This stub's arguments carry no frame, and the same is true of the depth and skeleton arguments
''' below. In Microsoft.Kinect, a handler opens the frame from these arguments.
''' </summary>
Public Class ColorImageFrameReadyEventArgs
    Inherits EventArgs
End Class

Public Class DepthImageFrameReadyEventArgs
    Inherits EventArgs
End Class

Public Class SkeletonFrameReadyEventArgs
    Inherits EventArgs
End Class

Public Class KinectSensor
    Private Shared ReadOnly attached As New Dictionary(Of String, KinectSensor)
    Private ReadOnly folder As String
    Private WithEvents frameClock As System.Windows.Forms.Timer
    Private depthFrames As List(Of DepthImageFrame)
    Private colorFrames As List(Of ColorImageFrame)
    Private frameNumber As Integer
    Private elevation As Integer

    Public Event AllFramesReady As EventHandler(Of AllFramesReadyEventArgs)
    Public Event ColorFrameReady As EventHandler(Of ColorImageFrameReadyEventArgs)
    Public Event DepthFrameReady As EventHandler(Of DepthImageFrameReadyEventArgs)
    Public Event SkeletonFrameReady As EventHandler(Of SkeletonFrameReadyEventArgs)

    Public ReadOnly Property ColorStream As New ColorImageStream
    Public ReadOnly Property DepthStream As New DepthImageStream
    Public ReadOnly Property AudioSource As New KinectAudioSource

    Private Sub New(ByVal frameFolder As String)
        folder = frameFolder
    End Sub

    ''' <summary>The attached sensors: one while KINECT_STANDIN_DIR names a folder, else none.</summary>
    Public Shared ReadOnly Property KinectSensors As IList(Of KinectSensor)
        Get
            Dim sensors As New List(Of KinectSensor)
            Dim frameFolder = Environment.GetEnvironmentVariable("KINECT_STANDIN_DIR")
            If Not String.IsNullOrEmpty(frameFolder) AndAlso Directory.Exists(frameFolder) Then
                If Not attached.ContainsKey(frameFolder) Then attached(frameFolder) = New KinectSensor(frameFolder)
                sensors.Add(attached(frameFolder))
            End If
            Return sensors.AsReadOnly()
        End Get
    End Property

    ''' <summary>
    ''' This stub only stores the angle. Microsoft.Kinect also tilts the sensor's motor to it.
    ''' </summary>
    Public Property ElevationAngle As Integer
        Get
            Return elevation
        End Get
        Set(ByVal value As Integer)
            If value < -27 OrElse value > 27 Then Throw New ArgumentOutOfRangeException(NameOf(value), "The elevation angle lies between -27 and 27.")
            elevation = value
        End Set
    End Property

    ''' <summary>Reads the folder's frames and raises the frame events about 30 times a second on
    ''' the calling thread, until Stop.</summary>
    Public Sub Start()
        depthFrames = New List(Of DepthImageFrame)
        colorFrames = New List(Of ColorImageFrame)
        For Each file In Directory.GetFiles(folder).OrderBy(Function(f) f, StringComparer.Ordinal)
            Select Case Path.GetExtension(file).ToLowerInvariant()
                Case ".depth"
                    Dim bytes = System.IO.File.ReadAllBytes(file)
                    Dim millimetres(640 * 480 - 1) As UShort
                    Buffer.BlockCopy(bytes, 0, millimetres, 0, Math.Min(bytes.Length, millimetres.Length * 2))
                    depthFrames.Add(New DepthImageFrame(millimetres))
                Case ".png", ".jpg"
                    Using picture As New Bitmap(file)
                        colorFrames.Add(New ColorImageFrame(picture))
                    End Using
            End Select
        Next
        If frameClock Is Nothing Then frameClock = New System.Windows.Forms.Timer With {.Interval = 33}
        frameClock.Start()
    End Sub

    Public Sub [Stop]()
        If frameClock IsNot Nothing Then frameClock.Stop()
    End Sub

    ''' <summary>
    ''' Only Z is set here, as the depth divided by 1000, and format, x and y are ignored, so X and
    ''' Y stay 0. Microsoft.Kinect works out X and Y from the pixel's position as well.
    ''' </summary>
    Public Function MapDepthToSkeletonPoint(ByVal format As DepthImageFormat, ByVal x As Integer, ByVal y As Integer, ByVal depth As Short) As SkeletonPoint
        Return New SkeletonPoint With {.Z = depth / 1000.0F}
    End Function

    Private Sub frameClock_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles frameClock.Tick
        Dim depth As DepthImageFrame = Nothing
        Dim color As ColorImageFrame = Nothing
        If DepthStream.IsEnabled AndAlso depthFrames.Count > 0 Then depth = depthFrames(frameNumber Mod depthFrames.Count)
        If ColorStream.IsEnabled AndAlso colorFrames.Count > 0 Then color = colorFrames(frameNumber Mod colorFrames.Count)
        frameNumber += 1
        If color IsNot Nothing Then RaiseEvent ColorFrameReady(Me, New ColorImageFrameReadyEventArgs)
        If depth IsNot Nothing Then RaiseEvent DepthFrameReady(Me, New DepthImageFrameReadyEventArgs)
        RaiseEvent SkeletonFrameReady(Me, New SkeletonFrameReadyEventArgs)
        ' Raised on every tick, even when no stream is enabled or no file was found.
        ' Microsoft.Kinect raises this event only when every enabled stream has a frame.
        RaiseEvent AllFramesReady(Me, New AllFramesReadyEventArgs(depth, color))
    End Sub
End Class
