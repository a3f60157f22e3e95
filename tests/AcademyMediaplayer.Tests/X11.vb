Imports System.Runtime.InteropServices

''' <summary>
''' Finds the program's top-level windows on the X display and asks them to close, as a window
''' manager's close button does (WM_DELETE_WINDOW); Xvfb runs no window manager.
''' </summary>
Public Module X11
    <DllImport("libX11.so.6")>
    Private Function XOpenDisplay(name As IntPtr) As IntPtr
    End Function
    <DllImport("libX11.so.6")>
    Private Function XCloseDisplay(display As IntPtr) As Integer
    End Function
    <DllImport("libX11.so.6")>
    Private Function XDefaultRootWindow(display As IntPtr) As IntPtr
    End Function
    <DllImport("libX11.so.6")>
    Private Function XQueryTree(display As IntPtr, window As IntPtr, ByRef root As IntPtr, ByRef parent As IntPtr, ByRef children As IntPtr, ByRef count As Integer) As Integer
    End Function
    <DllImport("libX11.so.6")>
    Private Function XFetchName(display As IntPtr, window As IntPtr, ByRef name As IntPtr) As Integer
    End Function
    <DllImport("libX11.so.6")>
    Private Function XFree(data As IntPtr) As Integer
    End Function
    <DllImport("libX11.so.6")>
    Private Function XInternAtom(display As IntPtr, name As String, onlyIfExists As Boolean) As IntPtr
    End Function
    <DllImport("libX11.so.6")>
    Private Function XSendEvent(display As IntPtr, window As IntPtr, propagate As Boolean, mask As IntPtr, ByRef message As ClientMessage) As Integer
    End Function
    <DllImport("libX11.so.6")>
    Private Function XFlush(display As IntPtr) As Integer
    End Function

    ''' <summary>
    ''' Lays out Xlib's XClientMessageEvent with sequential padding; Data0 is the first long of its
    ''' data. Size 192 matches the 64-bit XEvent union, so XSendEvent can read a whole event from
    ''' the reference.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Size:=192)>
    Private Structure ClientMessage
        Public Type As Integer
        Public Serial As IntPtr
        Public SendEvent As Integer
        Public Display As IntPtr
        Public Window As IntPtr
        Public MessageType As IntPtr
        Public Format As Integer
        Public Data0 As IntPtr
    End Structure

    ''' <summary>
    ''' Searches only the root window's direct children, comparing each WM_NAME exactly. Deeper
    ''' windows are not examined.
    ''' </summary>
    Private Function Find(display As IntPtr, title As String) As IntPtr
        Dim root, parent, children As IntPtr
        Dim count As Integer
        ' XQueryTree fills children with an array of count window ids. The Finally block frees it
        ' on every path, including the early return of a match.
        XQueryTree(display, XDefaultRootWindow(display), root, parent, children, count)
        Try
            For i = 0 To count - 1
                Dim window = Marshal.ReadIntPtr(children, i * IntPtr.Size)
                Dim name As IntPtr
                If XFetchName(display, window, name) <> 0 Then
                    ' The title is compared before XFree because the name's memory belongs to
                    ' Xlib; windows without a name are skipped.
                    Dim found = Marshal.PtrToStringAnsi(name) = title
                    XFree(name)
                    If found Then Return window
                End If
            Next
            Return IntPtr.Zero
        Finally
            If children <> IntPtr.Zero Then XFree(children)
        End Try
    End Function

    Public Function IsOpen(title As String) As Boolean
        ' A null name makes Xlib open the display named by the DISPLAY environment variable. Each
        ' call opens and closes its own connection.
        Dim display = XOpenDisplay(IntPtr.Zero)
        Try
            Return Find(display, title) <> IntPtr.Zero
        Finally
            XCloseDisplay(display)
        End Try
    End Function

    ''' <summary>
    ''' Asks the window with this title to close; False when none is open.
    ''' </summary>
    Public Function Close(title As String) As Boolean
        Dim display = XOpenDisplay(IntPtr.Zero)
        Try
            Dim window = Find(display, title)
            If window = IntPtr.Zero Then Return False
            ' Type 33 is ClientMessage. With format 32, message type WM_PROTOCOLS and
            ' WM_DELETE_WINDOW as the first data item, this is the request a window receives when
            ' a user closes it.
            Dim request As New ClientMessage With {.Type = 33, .Window = window, .Format = 32,
                .MessageType = XInternAtom(display, "WM_PROTOCOLS", False), .Data0 = XInternAtom(display, "WM_DELETE_WINDOW", False)}
            ' An empty event mask delivers the event to the client that created the window, which
            ' is the program owning it.
            XSendEvent(display, window, False, IntPtr.Zero, request)
            ' Pushes the buffered request to the X server before the function reports success.
            XFlush(display)
            Return True
        Finally
            XCloseDisplay(display)
        End Try
    End Function
End Module
