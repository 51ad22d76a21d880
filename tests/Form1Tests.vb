' One class, so that xunit runs these one at a time on the one X display. The tests run under
' stubs/display.sh, which preloads ptyioctl.so, so that SerialPort1 opens the stand-in's port.
Public Class Form1Tests
    Private Shared ReadOnly DisplayScript As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/display.sh"))

    <Fact>
    Public Sub ShownFormHasStartEnabledAndStopDisabled()
        Dim form = MyProject.Forms.Form1
        Try
            form.Show()
            Assert.True(form.Button1.Enabled)
            Assert.False(form.Button2.Enabled)
        Finally
            MyProject.Forms.Form1 = Nothing
            Application.DoEvents()
        End Try
    End Sub

    <Theory>
    <InlineData(0, "HELLO WORLD|PRICE 1.99|THANK YOU")>
    <InlineData(5, "AB|CD|EF")>
    <InlineData(0, "ONLY")>
    Public Sub StartSendsTheLinesInFileOrderOverAndOver(delay As Integer, data As String)
        Dim lines = data.Split("|"c)
        Dim folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Dim port = Path.Combine(folder, "COM1")
        File.WriteAllLines(Path.Combine(folder, "DemoData.txt"), {port, "50", CStr(delay)}.Concat(lines))
        Dim screens As New ConcurrentQueue(Of String)
        Dim display = Process.Start(New ProcessStartInfo(DisplayScript, port) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        AddHandler display.OutputDataReceived, Sub(sender, e) screens.Enqueue(e.Data)
        display.BeginOutputReadLine()
        Dim form = MyProject.Forms.Form1
        Try
            Do Until File.Exists(port)
                Thread.Sleep(50)
            Loop
            Environment.CurrentDirectory = folder
            form.Show()
            form.Button1.PerformClick()
            ' Each Chr(12) starts a line, so the first is empty and a screen is whole once the next begins.
            Dim expected = {""}.Concat(lines).Concat({lines(0)}).ToArray()
            Dim deadline = Now.AddSeconds(20)
            Do While screens.Count < expected.Length AndAlso Now < deadline
                Application.DoEvents()
                Thread.Sleep(10)
            Loop
            Assert.Equal(expected, screens.Take(expected.Length))
            Assert.False(form.Button1.Enabled)
            Assert.True(form.Button2.Enabled)
        Finally
            form.Timer1.Stop()
            form.SerialPort1.Close()
            MyProject.Forms.Form1 = Nothing
            Application.DoEvents()
            display.Kill()
            Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub StopEndsTheProgram()
        ' The program as users start it, in its output folder, whose DemoData.txt names COM1.
        Dim start As New ProcessStartInfo(DisplayScript, "COM1 mono J2225CDTest.exe") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        start.WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory
        Using program = Process.Start(start)
            Click(80)
            Assert.True(program.StandardOutput.ReadLineAsync().Wait(20000), "Start sent no screen")
            Click(180)
            Assert.True(program.WaitForExit(20000), "Stop did not end the program")
            Assert.Equal(0, program.ExitCode)
        End Using
    End Sub

    ' A point inside Button1 (y 80) or Button2 (y 180) with or without Mono's scaling of the form.
    ' The tests above pump messages once their form is disposed, so that its window is gone.
    Private Shared Sub Click(y As Integer)
        Dim xdotool = Process.Start("xdotool", "search --sync --onlyvisible --name ""NORVORA Line Display Demo Tool"" mousemove --window %1 160 " & y & " click 1")
        xdotool.WaitForExit()
    End Sub
End Class
