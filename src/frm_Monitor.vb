' Holds the state behind a monitoring window that combines a Kinect depth sensor, a balance board
' read through WiimoteLib, and recorded video playback. It keeps one frame of depth values plus
' per-pixel depth history, corner offsets and reference weights for the board, and frame counters
' for video. Dispose releases the designer's component container before the base form, and the
' constructor builds the controls before the form is used.
Imports Coding4Fun.Kinect.WinForm
Imports System
Imports Microsoft.Kinect
Imports Microsoft.Win32
Imports WiimoteLib


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_Monitor
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form is still disposed even if releasing the components
        ' throws.
        Try
            ' Components are released only on an explicit Dispose call (disposing True) and only
            ' if a container was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets any method declared with a Handles clause on these controls receive their
    ''' events once InitializeComponent assigns them.
    ''' </summary>
    Friend WithEvents btnImageType5 As System.Windows.Forms.Button
    Friend WithEvents btnImageType4 As System.Windows.Forms.Button
    Friend WithEvents btnImageType3 As System.Windows.Forms.Button
    Friend WithEvents btnImageType2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents pbStatus As System.Windows.Forms.ProgressBar
    Friend WithEvents chkBalanceBoard As System.Windows.Forms.CheckBox
    Friend WithEvents cog_vertikal As System.Windows.Forms.Label
    Friend WithEvents cog_horizental As System.Windows.Forms.Label
    Friend WithEvents Set0 As System.Windows.Forms.Button
    Friend WithEvents pb_cog_ver As System.Windows.Forms.PictureBox
    Friend WithEvents pb_cog_hor As System.Windows.Forms.PictureBox
    Friend WithEvents lblBBBR As System.Windows.Forms.Label
    Friend WithEvents lblBBTR As System.Windows.Forms.Label
    Friend WithEvents lblBBBL As System.Windows.Forms.Label
    Friend WithEvents lblBBTotal As System.Windows.Forms.Label
    Friend WithEvents lblBBTL As System.Windows.Forms.Label
    Friend WithEvents TabBalanceBoard As System.Windows.Forms.TabControl
    Friend WithEvents TabGrp1 As System.Windows.Forms.TabPage
    Friend WithEvents TabGrp2 As System.Windows.Forms.TabPage
    Friend WithEvents TabGrp3 As System.Windows.Forms.TabPage
    Friend WithEvents picCOG As System.Windows.Forms.PictureBox
    Friend WithEvents Set0_Reset As System.Windows.Forms.Button
    Friend WithEvents btnVideo As System.Windows.Forms.Button
    Friend WithEvents grpVideo As System.Windows.Forms.GroupBox
    Friend WithEvents btnLive As System.Windows.Forms.Button
    Friend WithEvents btnVideoStop As System.Windows.Forms.Button
    Friend WithEvents btnVideoStart As System.Windows.Forms.Button
    Friend WithEvents btnAverage As System.Windows.Forms.Button
    Friend WithEvents btnMax As System.Windows.Forms.Button
    Friend WithEvents btnMin As System.Windows.Forms.Button
    Friend WithEvents btnVideoLoad As System.Windows.Forms.Button
    Friend WithEvents btnVideoSave As System.Windows.Forms.Button
    Friend WithEvents sbVideo As System.Windows.Forms.TrackBar
    Friend WithEvents cutHigh As System.Windows.Forms.Button
    Friend WithEvents cutLow As System.Windows.Forms.Button
    Friend WithEvents chkSetPoint As System.Windows.Forms.CheckBox
    Friend WithEvents chkLINE As System.Windows.Forms.CheckBox
    Friend WithEvents btnSaveCombine As System.Windows.Forms.Button
    Friend WithEvents grpMain As System.Windows.Forms.GroupBox
    Friend WithEvents picLivePicture As PictureBox
    Friend WithEvents chkLivePicture As CheckBox
    Friend WithEvents lbl_Recording As Label

    ''' <summary>
    ''' Being a compile-time constant, any check against it is settled when compiling, not at run
    ''' time.
    ''' </summary>
    Const DEVELOPE As Boolean = False
    Public nui As KinectSensor
    ''' <summary>
    ''' 640 × 480 = 307200 pixels; Visual Basic treats 307200 as the upper bound, so the array has
    ''' 307201 elements and indices 0 to 307199 hold one full frame.
    ''' </summary>
    Public depths(307200) As Short
    ''' <summary>
    ''' Jagged array with 307201 slots, each empty (Nothing) until a Short array is assigned to it.
    ''' </summary>
    Public VideoDepths(307200)() As Short
    Public mode As Integer    'steuert die Auswahl des Bildes

    Private XPos As Integer = 0
    Private YPos As Integer = 0
    Private XPos1 As Integer = 0
    Private YPos1 As Integer = 0
    Private XPos2 As Integer = 0
    Private YPos2 As Integer = 0
    Private XPos3 As Integer = 0
    Private YPos3 As Integer = 0
    Private XPos4 As Integer = 0
    Private YPos4 As Integer = 0
    Private trkXAddValue As Integer = 0
    Private trkYAddValue As Integer = 0
    Public isRunning As Boolean
    Public BBConnected As Boolean
    Public CurrentDistanceMin As Integer = 0                         'Aktuelle Minimumdistance zum Zeitpunkt des Klicks auf Record
    Public CurrentDistanceMax As Integer = 0                         'Aktuelle Maximumdistance zum Zeitpunkt des Klicks auf Record
    ''' <summary>
    ''' Offsets for the four board corners, all starting at zero until set.
    ''' </summary>
    Private TaraLeftUp As Double = 0
    Private TaraRightUp As Double = 0
    Private TaraLeftDown As Double = 0
    Private TaraRightDown As Double = 0
    ''' <summary>
    ''' Created with the form at 640 × 480, matching the pixel count of the depth arrays.
    ''' </summary>
    Public LivePicture As New System.Drawing.Bitmap(640, 480)
    ''' <summary>
    ''' The full-screen form is created together with this one, so it exists before any code shows
    ''' it.
    ''' </summary>
    Dim frmVollBild As New frm_Vollbild
    Public TL0 As Single = 0
    Public TR0 As Single = 0
    Public BL0 As Single = 0
    Public BR0 As Single = 0
    Public TT0 As Single = 0

    'Variabeln für Video

    Dim VideoMaxFrames As Integer
    Dim VideoCurrentFrame As Integer
    Dim VideoFrameRate As Integer
    ''' <summary>
    ''' Declared without bounds, so it stays Nothing until it is sized or assigned.
    ''' </summary>
    Dim VideoPicture() As System.Drawing.Bitmap

    ''' <summary>
    ''' Field initializers such as LivePicture run before this body, and InitializeComponent must
    ''' finish before any control field is used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
