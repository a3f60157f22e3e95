' Hosts a WebView2 browser that opens VURl and tries to keep its content out of screen captures
' and away from developer tools. On load, the form sets its window display affinity and starts
' InitBrowser, which waits for CoreWebView2 to be created before it changes any settings or
' navigates. Key handlers on both the form and the WebView consume F12 and Ctrl+Shift+I. A timer
' scans running processes by name: a match in the current session hides the WebView and shows a
' notice instead, and GameBar processes in any session are ended.
Imports System.Runtime.InteropServices

Public Class WebForm
    <Runtime.InteropServices.DllImport("user32.dll")>
    Shared Function SetWindowDisplayAffinity(hwnd As IntPtr, dwAffinity As UInteger) As UInteger
    End Function
    Private v_URl As String
    ''' <summary>
    ''' Read only when InitBrowser navigates, so it must be set before the form loads.
    ''' </summary>
    Public Property VURl As String
        Get
            Return v_URl
        End Get
        Set(value As String)
            v_URl = value
        End Set
    End Property
    ''' <summary>
    ''' CoreWebView2 is Nothing until this completes, which is why InitBrowser awaits it before
    ''' touching Settings.
    ''' </summary>
    Private Async Function Initialized() As Task
        Await WebView21.EnsureCoreWebView2Async()

    End Function

    ''' <summary>
    ''' As an Async Sub, its caller in Load carries on without waiting for navigation to finish.
    ''' </summary>
    Public Async Sub InitBrowser()
        Await Initialized()
        WebView21.CoreWebView2.Settings.AreBrowserAcceleratorKeysEnabled = False
        WebView21.CoreWebView2.Settings.AreDefaultContextMenusEnabled = False
        WebView21.CoreWebView2.Navigate(VURl)
    End Sub

    Private Sub WebForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim DISABLE As Integer = &H0
        Dim ENABLE As Integer = &H1
        ' The nonzero affinity asks Windows to leave this window's contents out of screen
        ' captures; passing DISABLE would allow normal capture again.
        SetWindowDisplayAffinity(Me.Handle, ENABLE)
        InitBrowser()

    End Sub

    <StructLayout(LayoutKind.Sequential)>
    Private Structure KBDLLHOOKSTRUCT
        Public vkCode As Integer
        Public scanCode As Integer
        Public flags As Integer
        Public time As Integer
        Public dwExtraInfo As IntPtr
    End Structure

    ''' <summary>
    ''' End stops the whole process immediately, so closing this form exits the application.
    ''' </summary>
    Private Sub WebForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        End
    End Sub
    Const WH_KEYBOARD_LL As Integer = 13
    Const HC_ACTION As Integer = 0
    Const VK_F12 As Integer = &H7B ' Virtual key code for F12
    Const WM_KEYDOWN As Integer = &H100
    Const WM_SYSKEYDOWN As Integer = &H104 ' Added for Alt key combinations

    Private hookID As IntPtr

    Private Sub WebForm_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress, WebView21.KeyPress
        If e.KeyChar = "{"c Then
            e.Handled = True
        End If

        If e.KeyChar = ChrW(Keys.LControlKey) And e.KeyChar = ChrW(Keys.LShiftKey) And e.KeyChar = "I"c And Char.ToLower(e.KeyChar) = "i"c Then
            e.Handled = True

        End If

        ' Check for Ctrl + Shift + I key combination
        If e.KeyChar = ChrW(Keys.RControlKey) And e.KeyChar = ChrW(Keys.RShiftKey) And e.KeyChar = "I"c And Char.ToLower(e.KeyChar) = "i"c Then
            e.Handled = True

        End If

    End Sub

    ''' <summary>
    ''' One handler serves KeyDown and KeyUp for both the form and the WebView; setting Handled
    ''' marks the keystroke as consumed.
    ''' </summary>
    Private Sub WebForm_KeyUp(sender As Object, e As KeyEventArgs) Handles MyBase.KeyUp, MyBase.KeyDown, WebView21.KeyDown, WebView21.KeyUp
        If e.KeyCode = Keys.F12 Then
            e.Handled = True
        End If
        ' Disable Ctrl + Shift + I
        If e.Control AndAlso e.Shift AndAlso e.KeyCode = Keys.I AndAlso Char.ToLower(ChrW(e.KeyCode)) = "i"c Then
            e.Handled = True
        End If

    End Sub

    Private Sub WebForm_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
        End If
    End Sub

    Private Sub WebView21_CoreWebView2InitializationCompleted(sender As Object, e As Microsoft.Web.WebView2.Core.CoreWebView2InitializationCompletedEventArgs) Handles WebView21.CoreWebView2InitializationCompleted

    End Sub

    Private Sub KillAllProcessesTimer_Tick(sender As Object, e As EventArgs) Handles KillAllProcessesTimer.Tick
        Blackscreen()

    End Sub


    ''' <summary>
    ''' Counter acts as a flag that is never reset inside the loop, so one matching process is
    ''' enough. For example, an AnyDesk process in this session hides the WebView on this tick. On a
    ''' later tick with no match, the WebView shows again and the form comes to the front. Matching
    ''' is a case-sensitive substring test, so "screen" also matches smartscreen, which the
    ''' exact-name check then excludes.
    ''' </summary>
    Private Sub Blackscreen()

        ' Any exception, such as being denied access to another process, abandons this tick's scan
        ' and leaves the current visibility unchanged.
        Try
            Dim Counter As Integer = 0
            Dim SessionId As Integer = Process.GetCurrentProcess().SessionId
            For Each p As Process In Process.GetProcesses()
                If p.SessionId = SessionId And (p.ProcessName.Contains("AnyDesk") Or p.ProcessName.Contains("TeamViewer_Service") Or p.ProcessName.Contains("remoting_host") Or p.ProcessName.Contains("rec") Or p.ProcessName.Contains("cam") Or p.ProcessName.Contains("rec") Or p.ProcessName.Contains("screen") Or p.ProcessName.Contains("screenshot") Or p.ProcessName.Contains("Skype") Or p.ProcessName.Contains("Facebook") Or p.ProcessName.Contains("Chrome*Remote*Desktop") Or p.ProcessName.Contains("GameBar")) And p.ProcessName <> "smartscreen" Then

                    Counter = 1

                End If

                If p.ProcessName.Contains("GameBar") Then
                    p.Kill()
                    ' Waiting here blocks the UI thread until the killed process has actually
                    ' exited.
                    p.WaitForExit()

                End If
            Next
            If Counter >= 1 Then

                WebView21.Visible = False
                Me.Label2.Visible = True
                Me.IconPictureBox1.Visible = True

            Else
                Counter = 0
                WebView21.Visible = True
                Me.Label2.Visible = False
                Me.IconPictureBox1.Visible = False
                BringToFront()

            End If
        Catch ex As Exception
        End Try

    End Sub
End Class
