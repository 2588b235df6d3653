' Stand-in for WiimoteLib and the Wii balance board, a device that can't be had here. Connect finds
' a board only when the environment variable WIIMOTE_STANDIN_FILE names a text file; while
' connected, the four sensor values in kilograms are read from that file (four numbers with "."
' decimals, in the order top left, top right, bottom left, bottom right) each time the state is
' asked for. Only the members that BodyScanK calls are here.
Imports System.Globalization
Imports System.IO

Public Class WiimoteNotFoundException
    Inherits Exception

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
End Class

Public Class BalanceBoardSensorsF
    Public TopLeft, TopRight, BottomLeft, BottomRight As Single
End Class

Public Class BalanceBoardState
    Public SensorValuesKg As New BalanceBoardSensorsF
    Public WeightKg As Single
End Class

Public Class WiimoteState
    Private ReadOnly board As Wiimote

    Friend Sub New(ByVal owner As Wiimote)
        board = owner
    End Sub

    Public ReadOnly Property BalanceBoardState As BalanceBoardState
        Get
            Dim state As New BalanceBoardState
            If board.ValuesFile Is Nothing Then Return state
            Dim kg = File.ReadAllText(board.ValuesFile).Split({" "c, vbTab(0), vbCr(0), vbLf(0)}, StringSplitOptions.RemoveEmptyEntries).
                Select(Function(v) Single.Parse(v, CultureInfo.InvariantCulture)).ToArray()
            With state.SensorValuesKg
                .TopLeft = kg(0)
                .TopRight = kg(1)
                .BottomLeft = kg(2)
                .BottomRight = kg(3)
                state.WeightKg = .TopLeft + .TopRight + .BottomLeft + .BottomRight
            End With
            Return state
        End Get
    End Property
End Class

Public Class Wiimote
    Friend ValuesFile As String
    Private ReadOnly leds(3) As Boolean

    Public ReadOnly Property WiimoteState As WiimoteState

    Public Sub New()
        WiimoteState = New WiimoteState(Me)
    End Sub

    Public Sub Connect()
        Dim file = Environment.GetEnvironmentVariable("WIIMOTE_STANDIN_FILE")
        If String.IsNullOrEmpty(file) OrElse Not IO.File.Exists(file) Then Throw New WiimoteNotFoundException("No balance board found.")
        ValuesFile = file
    End Sub

    Public Sub Disconnect()
        ValuesFile = Nothing
    End Sub

    Public Sub SetLEDs(ByVal led1 As Boolean, ByVal led2 As Boolean, ByVal led3 As Boolean, ByVal led4 As Boolean)
        leds(0) = led1
        leds(1) = led2
        leds(2) = led3
        leds(3) = led4
    End Sub
End Class
