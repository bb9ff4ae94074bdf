''' <summary>
''' The board stand-in (stubs/programmer) on a port and image of the test's own, stopped with its
''' whole process group on Dispose.
''' </summary>
Friend Class StandIn
    Implements IDisposable

    ''' <summary>
    ''' Resolves four folders above the test assembly's folder; the paths built at launch and in the
    ''' unattended test expect src and stubs there.
    ''' </summary>
    Friend Shared ReadOnly Root As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", ".."))
    Friend ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
    Friend ReadOnly Port As String = Path.Combine(Folder, "port")
    Friend ReadOnly Image As String = Path.Combine(Folder, "eeprom.img")
    Private ReadOnly launcher As Process

    Sub New(Optional imageBytes As Byte() = Nothing)
        Directory.CreateDirectory(Folder)
        If imageBytes IsNot Nothing Then File.WriteAllBytes(Image, imageBytes)
        ' setsid gives the launcher a process group of its own whose id equals its pid, which is
        ' what Dispose signals.
        launcher = Process.Start(New ProcessStartInfo("setsid", $"bash ""{Path.Combine(Root, "stubs", "programmer")}"" ""{Port}"" ""{Image}""") With {.UseShellExecute = False})
        Dim deadline = Now.AddSeconds(10)
        ' Waits up to ten seconds for the port link; a timeout doesn't throw, and the later
        ' connect fails instead.
        Do Until File.Exists(Port) OrElse Now > deadline
            Threading.Thread.Sleep(50)
        Loop
    End Sub

    Friend Shared Function Bytes(size As Integer, seed As Integer) As Byte()
        ' Byte i is (i * seed + seed) Mod 256; seed 3 gives 3, 6, 9, ….
        Return Enumerable.Range(0, size).Select(Function(i) CByte((i * seed + seed) Mod 256)).ToArray()
    End Function

    Friend Function Connect(form As Form1) As Form1
        form.ComboBox1.Text = Port
        Click(form.connectbutton)
        Return form
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The negative pid after "--" sends TERM to the whole group, so children of the launcher
        ' stop too.
        Process.Start("kill", "-TERM -- -" & launcher.Id).WaitForExit()
    End Sub
End Class
