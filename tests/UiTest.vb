Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs a test the way the program runs: on its own UI thread, where the program's default form
''' instances (My.Forms) live, behind the licence check, with the files beside the executable.
''' </summary>
Public Module UiTest

    Public ReadOnly Folder As String = Application.StartupPath

    ''' <summary>Runs the test on a fresh UI thread, after clearing the files the program keeps.</summary>
    Public Sub OnUiThread(ByVal test As Action)
        For Each name In {"BodyScanK.ini", "BodyScanX.txt", "BodyScanXAnswer.txt", "Measure3D.dat"}
            File.Delete(Path.Combine(Folder, name))
        Next
        Environment.SetEnvironmentVariable("KINECT_STANDIN_DIR", Nothing)
        Environment.SetEnvironmentVariable("WIIMOTE_STANDIN_FILE", Nothing)
        Dim failure As Exception = Nothing
        Dim unhandled As ThreadExceptionEventHandler = Sub(sender, e) If failure Is Nothing Then failure = e.Exception
        Dim ui As New Thread(Sub()
                                 AddHandler Application.ThreadException, unhandled
                                 Try
                                     test()
                                 Catch ex As Exception
                                     If failure Is Nothing Then failure = ex
                                 Finally
                                     For Each open In Application.OpenForms.Cast(Of Form).ToArray()
                                         open.Dispose()
                                     Next
                                     RemoveHandler Application.ThreadException, unhandled
                                 End Try
                             End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.IsBackground = True
        ui.Start()
        If Not ui.Join(TimeSpan.FromMinutes(1)) Then Throw New TimeoutException("the test hangs in a dialog: " & String.Join(", ", Application.OpenForms.Cast(Of Form).Select(Function(f) f.Text)), failure)
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>The program's main form as My.Application makes it.</summary>
    Public Function Monitor() As frm_Monitor
        Return Global.BodyScanK.My.MyProject.Forms.frm_Monitor
    End Function

    ''' <summary>Writes the exchange file that the client program leaves beside the executable.</summary>
    Public Sub WriteExchange(ByVal clientPath As String, ByVal mode As String, Optional ByVal number As String = "7")
        File.WriteAllLines(Path.Combine(Folder, "BodyScanX.txt"), {"Mustermann", "Max", "scan", "4711", number, clientPath, mode, ""})
    End Sub

    ''' <summary>Starts frm_Monitor as the program does, the test having passed the licence check.</summary>
    Public Function StartMonitor(ByVal clientPath As String, Optional ByVal mode As String = "bodyscan") As frm_Monitor
        WriteExchange(clientPath, mode)
        Hardlock.Licence.SoftwareKey = True
        Dim m = Monitor()
        m.Show()
        Pump(100)
        Return m
    End Function

    Public Function NewFolder() As String
        Dim dir = Path.Combine(Path.GetTempPath(), "bodyscank-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Return dir & Path.DirectorySeparatorChar
    End Function

    Public Sub Pump(ByVal milliseconds As Integer)
        Dim until = DateTime.Now.AddMilliseconds(milliseconds)
        Do While DateTime.Now < until
            Application.DoEvents()
            Thread.Sleep(5)
        Loop
    End Sub

    Public Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 20) As Boolean
        Dim until = DateTime.Now.AddSeconds(seconds)
        Do Until condition()
            If DateTime.Now > until Then Return False
            Application.DoEvents()
            Thread.Sleep(5)
        Loop
        Return True
    End Function

    Public Function Find(Of T As Control)(ByVal form As Form, ByVal name As String) As T
        Return DirectCast(form.Controls.Find(name, True).Single(), T)
    End Function

    ''' <summary>
    ''' Answers the dialogs that open while it is in use (message boxes, input boxes, file and folder
    ''' dialogs, the program's modal forms), in order, one answer each, as a user would.
    ''' </summary>
    Public Class Answers
        Implements IDisposable
        Private ReadOnly pending As New Queue(Of Action(Of Form))
        Private ReadOnly known As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form))
        Private WithEvents clock As New Windows.Forms.Timer With {.Interval = 50}
        Public ReadOnly Seen As New List(Of String)
        Private failure As Exception

        Public Sub New(ByVal ParamArray answers() As Action(Of Form))
            For Each answer In answers
                pending.Enqueue(answer)
            Next
            clock.Start()
        End Sub

        Private Sub clock_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles clock.Tick
            For Each dialog In Application.OpenForms.Cast(Of Form).ToArray()
                If pending.Count > 0 AndAlso Not known.Contains(dialog) AndAlso dialog.Visible Then
                    known.Add(dialog)
                    AddHandler dialog.VisibleChanged, Sub() If Not dialog.Visible Then known.Remove(dialog)
                    Seen.Add(dialog.Text & ": " & String.Join(" ", dialog.Controls.OfType(Of Label).Select(Function(l) l.Text)))
                    ' Posted rather than run inside Tick: Mono raises no Tick while one runs, and an
                    ' answer may open the next dialog.
                    Dim answer = pending.Dequeue()
                    dialog.BeginInvoke(New MethodInvoker(Sub()
                                                             Try
                                                                 answer(dialog)
                                                             Catch ex As Exception
                                                                 If failure Is Nothing Then failure = ex
                                                                 dialog.Close()
                                                             End Try
                                                         End Sub))
                End If
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            clock.Stop()
            If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
            Assert.True(pending.Count = 0, pending.Count & " dialog(s) did not open; seen: " & String.Join(" | ", Seen))
        End Sub
    End Class

    ''' <summary>Types into the dialog's text or file-name box, if given, and presses the button.</summary>
    Public Function Press(ByVal caption As String, Optional ByVal typed As String = Nothing) As Action(Of Form)
        Return Sub(dialog)
                   If typed IsNot Nothing Then
                       AllControls(dialog).First(Function(c) TypeOf c Is TextBox OrElse TypeOf c Is ComboBox AndAlso DirectCast(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown).Text = typed
                   End If
                   AllControls(dialog).OfType(Of Button).First(Function(b) b.Text = caption).PerformClick()
               End Sub
    End Function

    Public Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    ''' <summary>Writes depth frames (millimetres, 640x480 row by row) for the camera stand-in.</summary>
    Public Sub WriteDepthFrame(ByVal frameFolder As String, ByVal name As String, ByVal depth As Func(Of Integer, Integer, Integer))
        Dim bytes(640 * 480 * 2 - 1) As Byte
        For y = 0 To 479
            For x = 0 To 639
                BitConverter.GetBytes(CUShort(depth(x, y))).CopyTo(bytes, (x + y * 640) * 2)
            Next
        Next
        File.WriteAllBytes(Path.Combine(frameFolder, name & ".depth"), bytes)
    End Sub

    Public Sub WriteColorFrame(ByVal frameFolder As String, ByVal name As String, ByVal colour As Color)
        Using picture As New Bitmap(640, 480)
            Using g = Graphics.FromImage(picture)
                g.Clear(colour)
            End Using
            picture.Save(Path.Combine(frameFolder, name & ".png"), Imaging.ImageFormat.Png)
        End Using
    End Sub

    ''' <summary>Points the camera stand-in at a new folder holding one depth and one colour frame.</summary>
    Public Function Camera(ByVal depth As Func(Of Integer, Integer, Integer), Optional ByVal colour As Color = Nothing) As String
        Dim frames = NewFolder()
        WriteDepthFrame(frames, "frame", depth)
        WriteColorFrame(frames, "frame", If(colour = Nothing, Color.Orange, colour))
        Environment.SetEnvironmentVariable("KINECT_STANDIN_DIR", frames)
        Return frames
    End Function

    ''' <summary>
    ''' Presses Start and waits for five processed frames: Smooth_Array averages each frame with the
    ''' three before it (SmoothCount 4) in Static buffers that earlier tests in this process filled.
    ''' </summary>
    Public Sub StartScan(ByVal m As frm_Monitor)
        m.btnStart.PerformClick()
        For frame = 1 To 5
            Dim before = m.depths
            Assert.True(WaitFor(Function() m.depths IsNot before), "no frame arrived")
        Next
    End Sub

    ''' <summary>Raises a control's protected On... method, for what only a user's mouse or key raises.</summary>
    Public Sub Raise(ByVal target As Control, ByVal method As String, ByVal e As EventArgs)
        target.GetType().GetMethod(method, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, {e.GetType()}, Nothing).Invoke(target, {e})
    End Sub

    Public Sub WriteIni(ByVal ParamArray lines() As String)
        File.WriteAllLines(Path.Combine(Folder, "BodyScanK.ini"), lines)
    End Sub

    Public Function ReadIni(ByVal section As String, ByVal key As String) As String
        Return INI.bas_INI_Function.INI_Read_String(section, key, Nothing)
    End Function

End Module
