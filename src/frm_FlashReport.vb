Imports BodyScanK.Renrotor.bas_Function
Imports BodyScanK.INI.bas_INI_Function

''' <summary>
''' The BMI report: weight, height and BMI that frm_Vollbild took from the client program's
''' clipboard text, beside the picture of the full-screen window that opened it. It closes itself after
''' Settings/BMIReportDisplay seconds when that is above 0.
''' </summary>
Public Class frm_FlashReport

    Private Sub frm_FlashReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblWeight.Text = "Weight: " & diet_kg & " kg"
        lblHeight.Text = "Height: " & diet_height & " m"
        lblBMI.Text = "BMI: " & diet_bmi
        imgScan.Image = DirectCast(Owner, frm_Vollbild).imgDisplay.Image

        Dim DisplaySeconds As Integer = INI_Read_Integer("Settings", "BMIReportDisplay", -1)
        If DisplaySeconds > 0 Then
            TimerClose.Interval = DisplaySeconds * 1000
            TimerClose.Start()
        End If
    End Sub

    Private Sub TimerClose_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerClose.Tick
        Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub frm_FlashReport_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        TimerClose.Stop()
    End Sub

End Class
