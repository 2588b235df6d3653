' Stand-in for the Flash player control, a renderer that can't be had here: a plain control that
' keeps the movie's path and plays nothing.
Imports System.ComponentModel
Imports System.Windows.Forms

Public Class AxShockwaveFlash
    Inherits Control
    Implements ISupportInitialize

    Public Property Movie As String
    Public Property OcxState As AxHost.State

    Public Sub Play()
    End Sub

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub
End Class
