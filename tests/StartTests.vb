Imports System.IO
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class StartTests

    <Fact>
    Public Sub StartOpensTheWindowAndItStaysUp()
        ' Starts the built part.exe under mono as a separate process, without the shell.
        Dim program = Process.Start(New ProcessStartInfo("mono", Path.Combine(AppContext.BaseDirectory, "part.exe")) With {.UseShellExecute = False})
        Try
            ' WaitFor polls every 100 ms, up to 100 times, until the titled window is mapped.
            Assert.True(X11.WaitFor(Function() X11.Run("xwininfo", "-name ""窗口化自定工具1.0 - by望夜""").Contains("Map State: IsViewable")))
            ' A second later the process must still run and the window still be viewable.
            Threading.Thread.Sleep(1000)
            Assert.False(program.HasExited)
            Assert.Contains("IsViewable", X11.Run("xwininfo", "-name ""窗口化自定工具1.0 - by望夜"""))
        Finally
            program.Kill()
        End Try
    End Sub
End Class
