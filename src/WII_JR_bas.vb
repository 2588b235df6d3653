Imports WiimoteLib

''' <summary>
''' The balance board: wm is the board, ws its state once Connection has connected it.
''' </summary>
Public Module WII_JR_bas

    Public wm As New Wiimote
    Public ws As WiimoteState

    Public Function Connection() As Boolean
        Try
            wm.Connect()
        Catch ex As Exception
            MsgBox("No balance board found" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Renrotor")
            Return False
        End Try
        ws = wm.WiimoteState
        SetLED(True)
        Return True
    End Function

    Public Sub SetLED(ByVal switchOn As Boolean)
        wm.SetLEDs(switchOn, False, False, False)
    End Sub

End Module
