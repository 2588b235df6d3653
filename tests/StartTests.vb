''' <summary>
''' Starts the main window on the exchange file StartMonitor writes, with client number 4711 and
''' recordset number 7, and checks that its labels show the joined name lines, both numbers and the
''' client folder.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub Start_ShowsTheClientFromTheExchangeFile()
        OnUiThread(Sub()
                       Dim client = NewFolder()
                       Dim m = StartMonitor(client)
                       Assert.True(m.Visible)
                       Assert.Equal("Mustermann Max scan", m.lblClient.Text)
                       Assert.Equal("4711", m.lblClientNumber.Text)
                       Assert.Equal("7", m.lblRecordsetNumber.Text)
                       Assert.Equal(client, m.lblPath.Text)
                   End Sub)
    End Sub

End Class
