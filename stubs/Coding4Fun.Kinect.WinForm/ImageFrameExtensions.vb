' Replacement for the Kinect toolkit's Windows Forms extension methods, which can't be had here:
' they turn the camera's frames into a depth array and a Bitmap.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports Microsoft.Kinect

Public Module ImageFrameExtensions
    ''' <summary>The distances in millimetres, row by row: each pixel value shifted right by 3.</summary>
    <Extension()>
    Public Function ToDepthArray(ByVal image As DepthImageFrame) As Short()
        Dim raw(image.PixelDataLength - 1) As Short
        image.CopyPixelDataTo(raw)
        Dim depths(image.Width * image.Height - 1) As Short
        For i = 0 To depths.Length - 1
            depths(i) = CShort((raw(i) And &HFFFF) >> 3)
        Next
        Return depths
    End Function

    ''' <summary>A Bitmap of the frame's BGRA pixels.</summary>
    <Extension()>
    Public Function ToBitmap(ByVal image As ColorImageFrame) As Bitmap
        Dim pixels(image.PixelDataLength - 1) As Byte
        image.CopyPixelDataTo(pixels)
        Dim picture As New Bitmap(image.Width, image.Height, PixelFormat.Format32bppRgb)
        Dim data = picture.LockBits(New Rectangle(0, 0, image.Width, image.Height), ImageLockMode.WriteOnly, picture.PixelFormat)
        Marshal.Copy(pixels, 0, data.Scan0, pixels.Length)
        picture.UnlockBits(data)
        Return picture
    End Function
End Module
