''' <summary>
''' With an empty LicenceData and no dongle, HL_Auslesen and Check_Licence both return False while
''' two OK boxes are answered, and BodyScan stays 0. Setting BodyScan to 3 by hand then lets
''' Check_Licence pass.
''' </summary>
Public Class LicenceTests

    <Fact>
    Public Sub Licence_WithoutDongleTheCheckRefuses()
        OnUiThread(Sub()
                       Hardlock.Licence = New Hardlock.LicenceData
                       Using New Answers(Press("OK"), Press("OK"))
                           Assert.False(Hardlock.HL_Auslesen())
                           Assert.False(Hardlock.Check_Licence())
                       End Using
                       Assert.Equal(0, Hardlock.Licence.BodyScan)

                       Hardlock.Licence.BodyScan = 3
                       Assert.True(Hardlock.Check_Licence())
                   End Sub)
    End Sub

End Class
