''' <summary>
''' The licence: a valid software key in the exchange file, or the dongle read by HL_Auslesen.
''' </summary>
Public Module Hardlock

    Public Structure LicenceData
        Dim SoftwareKey As Boolean
        Dim SoftwareType As Integer
        Dim BodyScan As Integer
    End Structure

    Public Licence As LicenceData

    ''' <summary>Dongle memory word that holds the body-scan licence.</summary>
    Private Const BodyScanAddress As Integer = 0

    ''' <summary>
    ''' Reads the body-scan licence from the dongle into Licence.BodyScan; False, with a message,
    ''' when no dongle answers.
    ''' </summary>
    Public Function HL_Auslesen() As Boolean
        If HardlockDriver.Dongle.Open() <> 0 Then
            MsgBox("No Hardlock found", MsgBoxStyle.Critical, "Renrotor")
            Return False
        End If
        Licence.BodyScan = HardlockDriver.Dongle.ReadWord(BodyScanAddress)
        Return True
    End Function

    Public Function Check_Licence() As Boolean
        If Licence.BodyScan > 0 Then Return True
        MsgBox("No licence for the body scan found", MsgBoxStyle.Critical, "Renrotor")
        Return False
    End Function

End Module
