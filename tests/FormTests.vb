Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit
Imports 设定窗口位置

' Drives Form1 as a user would: focus, keys and clicks through xdotool, on a target window from xmessage.
Public Class FormTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new FormTests for each test, so every test gets its own Form1, its own
    ''' xmessage target window and its own targetId.
    ''' </summary>
    ReadOnly form As New Form1
    ''' <summary>
    ''' Rpset.ini sits beside the Form1 assembly; the constructor and Dispose both delete it, so
    ''' each test starts with no saved numbers.
    ''' </summary>
    ReadOnly ini As String = Path.Combine(Path.GetDirectoryName(GetType(Form1).Assembly.Location), "Rpset.ini")
    ReadOnly target As Process = Process.Start("xmessage", "-geometry 300x100+50+60 -title 记事本 hello")
    ''' <summary>
    ''' search --sync blocks until a window whose name matches exactly exists; Trim drops the
    ''' trailing newline so the id can be appended to later commands.
    ''' </summary>
    ReadOnly targetId As String = X11.Run("xdotool", "search --sync --name ^记事本$").Trim()

    Public Sub New()
        File.Delete(ini)
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        ' A test may already have killed the target, hence the check; waiting for exit keeps the
        ' next test's search from finding this window under the same title.
        If Not target.HasExited Then target.Kill()
        target.WaitForExit()
        File.Delete(ini)
    End Sub

    ' Runs xdotool with the arguments while the form's messages are handled, so Timer1 ticks.
    Sub Xdotool(arguments As String)
        ' Unlike X11.Run this does not block on WaitForExit: pumping messages while xdotool runs
        ' lets the form receive the keys and clicks it sends.
        Dim p = Process.Start("xdotool", arguments)
        Do Until p.HasExited
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    Sub Capture()
        ' --sync waits until focus has really moved, so the hotkey is pressed while the target
        ' window has focus.
        X11.Run("xdotool", "windowfocus --sync " & targetId)
        ' The half-second pauses keep Alt+Shift+L held across many message-loop passes; the final
        ' pause lets the form finish updating before assertions run.
        Xdotool("keydown alt+shift sleep 0.5 keydown l sleep 0.5 keyup l keyup alt+shift sleep 0.2")
    End Sub

    ' The target's outer rectangle as xwininfo reads it, border included: X, Y, width, height.
    Function Place() As String()
        Dim info = X11.Run("xwininfo", "-id " & targetId).Split(ControlChars.Lf)
        ' Takes the first line whose trimmed text starts with name and converts the text after its
        ' colon, e.g. "  Width: 300" gives 300.
        Dim read = Function(name As String) CInt(info.First(Function(l) l.Trim().StartsWith(name)).Split(":"c)(1))
        Dim border = read("Border width")
        ' With Width 300 and Border width 1 this yields 302.
        Return {read("Absolute upper-left X"), read("Absolute upper-left Y"), read("Width") + 2 * border, read("Height") + 2 * border}.Select(Function(n) n.ToString()).ToArray()
    End Function

    Function Boxes() As String()
        Return {form.TextBox1.Text, form.TextBox2.Text, form.TextBox3.Text, form.TextBox4.Text}
    End Function

    Sub Type(numbers As String())
        form.TextBox1.Text = numbers(0)
        form.TextBox2.Text = numbers(1)
        form.TextBox3.Text = numbers(2)
        form.TextBox4.Text = numbers(3)
    End Sub

    ' Clicks 更改; when a message box opens, reads its message and clicks its button named answer with the mouse.
    Function ClickApply(answer As String) As String
        Dim message As String = Nothing
        ' PerformClick blocks while the modal box is open; a Windows Forms timer still ticks
        ' inside that modal loop.
        Dim watch As New Timer With {.Interval = 100}
        AddHandler watch.Tick,
            Sub()
                Dim box = Application.OpenForms.OfType(Of Form).FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                If box Is Nothing Then Return
                watch.Stop()
                ' The text is read from a private field of the message box form by reflection.
                message = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)
                Dim button = box.Controls.OfType(Of Button).First(Function(b) b.Text = answer)
                ' xdotool is not awaited, so the tick returns and the modal loop can process the
                ' click that closes the box.
                Process.Start("xdotool", "mousemove --window " & button.Handle.ToString() & " 5 5 click 1")
            End Sub
        watch.Start()
        form.Button1.PerformClick()
        watch.Dispose()
        Return message
    End Function

    <Fact>
    Public Sub CaptureFillsTheFormFromTheFocusedWindow()
        Capture()
        Assert.Equal("记事本", form.Label1.Text.TrimEnd(ControlChars.NullChar))
        Assert.Equal(Place(), Boxes())
        Assert.Equal("X:50  Y:60  W:302  H:102", form.Label2.Text)
    End Sub

    <Fact>
    Public Sub ApplyOkMovesTheWindowAndSavesTheNumbers()
        Capture()
        Type({"120", "130", "200", "150"})
        Assert.StartsWith("是否确认修改< 记事本", ClickApply("OK"))
        Assert.Equal({"120", "130", "200", "150"}, Place())
        Assert.Equal({"x=120", "y=130", "w=200", "h=150"}, File.ReadAllLines(ini))
    End Sub

    <Fact>
    Public Sub ApplyCancelledOrWithoutTheCapturedWindowChangesNothing()
        Const prompt = "请先到要修改窗口的程序里按热键 Alt+Shift+L 来获得进程ID及相关信息"
        ' Before any capture, applying only shows the prompt.
        Assert.Equal(prompt, ClickApply("OK"))
        Capture()
        Type({"120", "130", "200", "150"})
        Assert.StartsWith("是否确认修改< 记事本", ClickApply("Cancel"))
        ' Where xmessage placed it: 300x100 inside a 1-pixel border.
        Assert.Equal({"50", "60", "302", "102"}, Place())
        ' Once the captured window is gone, applying falls back to the prompt and no file is
        ' written.
        target.Kill()
        target.WaitForExit()
        Assert.Equal(prompt, ClickApply("OK"))
        Assert.False(File.Exists(ini))
    End Sub

    <Fact>
    Public Sub DoubleClickOnTheTitleLoadsTheSavedNumbers()
        ' Two clicks 80 ms apart inside Label1, at 20,20.
        Dim doubleClick = "mousemove --window " & form.Label1.Handle.ToString() & " 20 20 click --repeat 2 --delay 80 1"
        Type({"1", "2", "3", "4"})
        ' No saved file exists yet, so the boxes keep what was typed.
        Xdotool(doubleClick)
        Assert.Equal({"1", "2", "3", "4"}, Boxes())
        File.WriteAllLines(ini, {"x=11", "y=22", "w=333", "h=444"})
        Xdotool(doubleClick)
        Assert.Equal({"11", "22", "333", "444"}, Boxes())
    End Sub
End Class
