''' <summary>
''' Exercises frm_Combine through frm_Monitor after UseCombine=True is written. One test scans a
''' camera that is near on one side and far on the other, opens the combined view, checks its pixels
''' before and after an XFactor change, and closes it. The other saves hand-set depths with
''' btnSaveCombine and reads them back with CompareLoad.
''' </summary>
Public Class CombineTests

    ''' <summary>The camera's frames are mirrored, so the near left half of a frame lies on the right.</summary>
    Private Shared Function Shows(ByVal combine As frm_Combine, ByVal x As Integer, ByVal colour As Color) As Boolean
        ' ToArgb compares the bare colour values, because Color equality also compares names. A
        ' missing image gives False, so WaitFor keeps polling until the first picture arrives.
        Return combine.imgCombine.Image IsNot Nothing AndAlso DirectCast(combine.imgCombine.Image, Bitmap).GetPixel(x, 240).ToArgb() = colour.ToArgb()
    End Function

    <Fact>
    Public Sub Combine_ShowsTheColourPictureWhereTheDepthIsInRange_ScaledByXFactor()
        OnUiThread(Sub()
                       WriteIni("[Combine]", "UseCombine=True")
                       ' Source columns below 320 are 800 mm and the rest are 3000 mm. Mirrored,
                       ' display column 500 is near and shows red, while column 100 is far and
                       ' shows the dark out-of-range colour.
                       Camera(Function(x, y) If(x < 320, 800, 3000), Color.Red)
                       Dim m = StartMonitor(NewFolder())
                       Assert.True(m.btn_Combine.Visible)
                       Assert.True(m.btnSaveCombine.Visible)
                       StartScan(m)
                       Dim combine = Global.BodyScanK.My.MyProject.Forms.frm_Combine
                       m.btn_Combine.PerformClick()
                       Assert.True(combine.Visible)
                       Assert.True(Renrotor.bas_Function.frm_Combine_IsVisible)
                       Assert.True(WaitFor(Function() Shows(combine, 500, Color.Red) AndAlso Shows(combine, 100, Color.FromArgb(20, 0, 0))))
                       Dim layer = m.imgDisplay.Image
                       Pump(500)
                       Assert.Same(layer, m.imgDisplay.Image)

                       INI.bas_INI_Function.INI_Write_String("Combine", "XFactor", "50")
                       ' The new XFactor takes effect without reopening the form: column 500 turns
                       ' black while column 400 stays red.
                       Assert.True(WaitFor(Function() Shows(combine, 500, Color.Black)))
                       Assert.True(Shows(combine, 400, Color.Red))

                       combine.Close()
                       Assert.False(Renrotor.bas_Function.frm_Combine_IsVisible)
                   End Sub)
    End Sub

    <Fact>
    Public Sub SaveCombine_WritesTheDepthsToTheChosenFile()
        OnUiThread(Sub()
                       WriteIni("[Combine]", "UseCombine=True")
                       Dim m = StartMonitor(NewFolder())
                       m.depths = Enumerable.Repeat(CShort(900), 640 * 480).ToArray()
                       Dim target = Path.Combine(NewFolder(), "combined.r3d")
                       Using New Answers(Press("Save", typed:=target))
                           m.btnSaveCombine.PerformClick()
                       End Using
                       Dim saved As Short() = Renrotor.bas_Function.CompareLoad(target, 100, m.pbStatus)
                       Assert.Equal(900S, saved(640 * 480 - 1))
                   End Sub)
    End Sub

End Class
