' Captures the position and size of whichever window is in the foreground when Alt+Shift+L is
' held, then lets the user edit and apply those values and save them to Rpset.ini beside the
' executable. Timer1 polls the keyboard and fills the text boxes and labels. Button1 checks that
' the stored handle still shows the captured title before moving the window and saving.
' Double-clicking Label1 reloads the saved values into the text boxes. ForegroundWindowHwnd and
' Spath1 are the state shared between these handlers.
Imports System.IO
Public Class Form1

    Private Declare Function GetAsyncKeyState Lib "user32" (ByVal vkey As Integer) As Integer '取得异步键状态

    Private Declare Function GetForegroundWindow Lib "user32" () As Integer

    ''' <summary>
    ''' Windows virtual-key codes for the L, Alt and Shift keys, which together form the capture
    ''' hotkey.
    ''' </summary>
    Private Const V_KeyL = &H4C
    Private Const V_KeyAlt = &H12
    Private Const V_KeyShift = &H10
    '前台窗体的句柄（长整型）
    Dim ForegroundWindowHwnd As Long
    Private Spath1 As String
    '声明API
    Private Declare Function GetWindowText Lib "user32" _
    Alias "GetWindowTextA" (ByVal hwnd As Integer, _
    ByVal lpString As String, ByVal cch As Integer) As Integer


    Private Declare Function GetWindowRect Lib "user32" (ByVal hWnd As Integer, ByRef lpRect As RECT) As Integer
    Private Declare Function MoveWindow Lib "user32" (ByVal hWnd As Integer, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal bRepaint As Integer) As Integer

    Private Function MyHotKey(ByVal vKeyCode) As Boolean
        ' Requires an exact match with 32768 (high bit set: key currently down), so any other bit
        ' pattern gives False.
        MyHotKey = GetAsyncKeyState(vKeyCode) = 32768
    End Function

    Private Function P1MyHotKey(ByVal vKeyCode) As Boolean
        ' 32769 additionally needs the low bit, which the API sets when the key was pressed since
        ' the previous query, so holding L alone does not retrigger every tick.
        P1MyHotKey = GetAsyncKeyState(vKeyCode) = 32769
    End Function

    Private Structure RECT
        Public Left As Integer
        Public Top As Integer
        Public Right As Integer
        Public Bottom As Integer
    End Structure

    Private Structure POINT
        Public x As Integer
        Public y As Integer
    End Structure
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "窗口化自定工具1.0 - by望夜"
        Spath1 = My.Application.Info.DirectoryPath & "\Rpset.ini"
        Label1.Text = "进程名" & vbCrLf & "请先到要修改窗口的程序里按热键  Alt+Shift+L  来获得进程ID及相关信息"
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If MyHotKey(V_KeyAlt) And MyHotKey(V_KeyShift) And P1MyHotKey(V_KeyL) Then
            Dim WinRect As New RECT

            Dim Titel As String
            ' GetWindowTextA fills a caller-supplied buffer, so 255 spaces are preallocated and
            ' the padding is trimmed afterwards.
            Titel = New String(Chr(32), 255)
            ForegroundWindowHwnd = GetForegroundWindow()
            GetWindowText(ForegroundWindowHwnd, Titel, Len(Titel))
            Label1.Text = Trim$(Titel)
            GetWindowRect(ForegroundWindowHwnd, WinRect)

            TextBox1.Text = WinRect.Left.ToString
            TextBox2.Text = WinRect.Top.ToString
            ' Width and height come from the rectangle's corners; for example Left=100 and
            ' Right=900 give a width of 800.
            TextBox3.Text = (WinRect.Right - WinRect.Left)
            TextBox4.Text = (WinRect.Bottom - WinRect.Top)
            Label2.Text = "X:" & WinRect.Left.ToString & "  Y:" & WinRect.Top.ToString & "  W:" & (WinRect.Right - WinRect.Left) & "  H:" & (WinRect.Bottom - WinRect.Top)

        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim Titel As String
        Titel = New String(Chr(32), 255)
        GetWindowText(ForegroundWindowHwnd, Titel, Len(Titel))
        Label7.Text = Trim$(Titel)
        ' The handle's current title must equal the captured one; otherwise the handle may now
        ' belong to a different or closed window.
        If Label1.Text = Label7.Text Then
            Dim sAns As Integer
            sAns = MsgBox("是否确认修改< " & Label1.Text & " >的窗口位置大小?", MsgBoxStyle.OkCancel + MsgBoxStyle.Question, )
            ' Cancel leaves the window and the file untouched.
            If sAns = MsgBoxResult.Ok Then
                ' Val turns non-numeric text into 0 and stops at the first invalid character, so
                ' "12px" gives 12.
                MoveWindow(ForegroundWindowHwnd, Val(TextBox1.Text), Val(TextBox2.Text), Val(TextBox3.Text), Val(TextBox4.Text), 1)
                Dim sWrite As String = "x=" & TextBox1.Text & vbCrLf & "y=" & TextBox2.Text & vbCrLf & "w=" & TextBox3.Text & vbCrLf & "h=" & TextBox4.Text

                ' False overwrites the file; encoding 0 uses the system's default ANSI code page,
                ' which the reader below also uses.
                Dim str1 As New System.IO.StreamWriter(Spath1, False, System.Text.Encoding.GetEncoding(0))
                str1.WriteLine(sWrite)
                str1.Close()
            Else
                Exit Sub
            End If

        Else
            MsgBox("请先到要修改窗口的程序里按热键 Alt+Shift+L 来获得进程ID及相关信息", MsgBoxStyle.Question)

        End If
    End Sub

    Private Sub Label1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label1.DoubleClick
        ' Dir$ returns an empty string when the file does not exist, so nothing is loaded then.
        If Dir$(Spath1) <> "" Then
            Dim str1 As New System.IO.StreamReader(Spath1, System.Text.Encoding.GetEncoding(0))
            Do While Not str1.EndOfStream
                Dim sRead As String = str1.ReadLine
                If InStr(sRead, "x=") Then
                    ' Dropping the first two characters assumes the key sits at the start of the
                    ' line, exactly as Button1_Click writes it.
                    TextBox1.Text = Microsoft.VisualBasic.Right(sRead, Len(sRead) - 2)
                End If
                If InStr(sRead, "y=") Then
                    TextBox2.Text = Microsoft.VisualBasic.Right(sRead, Len(sRead) - 2)
                End If
                If InStr(sRead, "w=") Then
                    TextBox3.Text = Microsoft.VisualBasic.Right(sRead, Len(sRead) - 2)
                End If
                If InStr(sRead, "h=") Then
                    TextBox4.Text = Microsoft.VisualBasic.Right(sRead, Len(sRead) - 2)
                End If

            Loop
            str1.Close()
            str1.Dispose()

        End If

    End Sub
End Class
