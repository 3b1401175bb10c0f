' Helpers that drive the X server as a user would, through xdotool, xmessage and xwininfo.
Module X11

    Function Run(command As String, arguments As String) As String
        Dim p = Process.Start(New ProcessStartInfo(command, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim output = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return output
    End Function

    Function WaitFor(condition As Func(Of Boolean)) As Boolean
        For i = 1 To 100
            If condition() Then Return True
            Threading.Thread.Sleep(100)
        Next
        Return False
    End Function
End Module
