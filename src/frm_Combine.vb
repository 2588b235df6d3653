Imports System.Runtime.InteropServices
Imports BodyScanK.Renrotor.bas_Function
Imports BodyScanK.INI.bas_INI_Function

''' <summary>
''' frm_Monitor's colour picture combined with its depth frame, as mode 8 does: colour where the
''' depth lies within the distance range, near-black elsewhere. The colour picture is scaled by
''' Combine/XFactor and Combine/YFactor percent about its centre so that it lines up with the
''' depth picture. frm_Monitor calls frm_Combine_Aufrufen while this form is visible.
''' </summary>
Public Class frm_Combine

    Private Sub frm_Combine_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        frm_Combine_IsVisible = True
        frm_Combine_Aufrufen()
    End Sub

    Private Sub frm_Combine_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        frm_Combine_IsVisible = False
    End Sub

    Public Sub frm_Combine_Aufrufen()
        Dim depths() As Short = frm_Monitor.depths
        If IsNothing(depths) Or IsNothing(frm_Monitor.LivePicture) Then Exit Sub

        Dim width As Integer = 640 * INI_Read_Integer("Combine", "XFactor", 100) / 100
        Dim height As Integer = 480 * INI_Read_Integer("Combine", "YFactor", 100) / 100
        Dim a As New Bitmap(640, 480, Imaging.PixelFormat.Format32bppRgb)
        Using g As Graphics = Graphics.FromImage(a)
            g.DrawImage(frm_Monitor.LivePicture, 320 - width \ 2, 240 - height \ 2, width, height)
        End Using

        Dim bmData As Imaging.BitmapData = a.LockBits(New Rectangle(0, 0, 640, 480), Imaging.ImageLockMode.ReadWrite, a.PixelFormat)
        Dim sizeMem As Integer = Math.Abs(bmData.Stride) * 480
        Dim rgbValues(sizeMem - 1) As Byte
        Marshal.Copy(bmData.Scan0, rgbValues, 0, sizeMem)
        For y = 0 To 479
            For x = 0 To 639
                If Not (depths(x + y * 640) < MaxDistanceThreshold And depths(x + y * 640) > MinDistanceThreshold) Then
                    Dim Datenposition As Integer = y * bmData.Stride + x * 4
                    rgbValues(Datenposition) = 0
                    rgbValues(Datenposition + 1) = 0
                    rgbValues(Datenposition + 2) = 20
                End If
            Next
        Next
        Marshal.Copy(rgbValues, 0, bmData.Scan0, sizeMem)
        a.UnlockBits(bmData)

        imgCombine.Image = a
    End Sub

End Class
