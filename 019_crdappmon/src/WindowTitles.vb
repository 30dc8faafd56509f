Imports System.Diagnostics
Imports System.Runtime.InteropServices
Imports System.Text

''' <summary>
''' The title of a process's main window. On Windows that is Process.MainWindowTitle, as the
''' scheduler has always read it. Under Mono MainWindowTitle is "null" for every process, so there
''' the title comes from the X server on DISPLAY that the windows are on: of the mapped top-level
''' windows (the window manager's _NET_CLIENT_LIST, else the root's children) the first, oldest one
''' that has a title (_NET_WM_NAME, else WM_NAME) and belongs to the process: a program's main window
''' rather than a dialog shown later, which Mono does not mark as owned. A window's process is its
''' _NET_WM_PID where set, else the X-Resource extension's (libXRes) pid of the client that made it,
''' since neither Mono's windows nor xmessage set _NET_WM_PID. A process with no window has "".
''' Linked into briletec.exe (007).
''' </summary>
Public Module WindowTitles
    Public Function MainWindowTitle(ByVal proc As Process) As String
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then Return proc.MainWindowTitle

        Dim dpy As IntPtr = XOpenDisplay(Nothing)
        If dpy = IntPtr.Zero Then Return ""
        ' A window that closes while it is read gives an X error, which Xlib's own handler ends the
        ' program for; it is ignored instead, and the one before is put back.
        Dim previous As IntPtr = XSetErrorHandler(ignore)
        Try
            Dim root As IntPtr = XDefaultRootWindow(dpy)
            Dim windows() As IntPtr = Prop(dpy, root, "_NET_CLIENT_LIST")
            If windows Is Nothing Then
                Dim parent, children As IntPtr, count As Integer
                If XQueryTree(dpy, root, root, parent, children, count) = 0 Then Return ""
                ReDim windows(count - 1)
                If count > 0 Then Marshal.Copy(children, windows, 0, count) : XFree(children)
            End If
            For Each w As IntPtr In windows
                Dim attr As XWindowAttributes
                If XGetWindowAttributes(dpy, w, attr) = 0 OrElse attr.mapState <> 2 Then Continue For ' IsViewable
                Dim title As String = TitleOf(dpy, w, "_NET_WM_NAME", Encoding.UTF8)
                If title = "" Then title = TitleOf(dpy, w, "WM_NAME", Encoding.GetEncoding(28591))
                If title <> "" AndAlso OwnerOf(dpy, w) = proc.Id Then Return title
            Next
            Return ""
        Finally
            XCloseDisplay(dpy)
            XSetErrorHandlerBack(previous)
        End Try
    End Function

    Private Function OwnerOf(ByVal dpy As IntPtr, ByVal window As IntPtr) As Integer
        Dim pid() As IntPtr = Prop(dpy, window, "_NET_WM_PID")
        If pid IsNot Nothing AndAlso pid.Length > 0 Then Return pid(0).ToInt32()
        Try
            Dim spec As New XResClientIdSpec With {.client = window, .mask = 2} ' XRES_CLIENT_ID_PID_MASK
            Dim n As IntPtr, ids As IntPtr
            If XResQueryClientIds(dpy, New IntPtr(1), spec, n, ids) <> 0 OrElse n.ToInt64() = 0 Then Return -1
            Dim owner As Integer = XResGetClientPid(ids)
            XResClientIdsDestroy(n, ids)
            Return owner
        Catch ex As DllNotFoundException
            Return -1
        End Try
    End Function

    ' A property of 32-bit items (windows, a pid): Xlib gives each in a C long.
    Private Function Prop(ByVal dpy As IntPtr, ByVal window As IntPtr, ByVal name As String) As IntPtr()
        Dim data As IntPtr, n As IntPtr = PropData(dpy, window, name, data)
        If data = IntPtr.Zero Then Return Nothing
        Dim items(n.ToInt32() - 1) As IntPtr
        If items.Length > 0 Then Marshal.Copy(data, items, 0, items.Length)
        XFree(data)
        Return items
    End Function

    Private Function TitleOf(ByVal dpy As IntPtr, ByVal window As IntPtr, ByVal name As String, ByVal enc As Encoding) As String
        Dim data As IntPtr, n As IntPtr = PropData(dpy, window, name, data)
        If data = IntPtr.Zero Then Return ""
        Dim bytes(n.ToInt32() - 1) As Byte
        Marshal.Copy(data, bytes, 0, bytes.Length)
        XFree(data)
        Return enc.GetString(bytes)
    End Function

    Private Function PropData(ByVal dpy As IntPtr, ByVal window As IntPtr, ByVal name As String, ByRef data As IntPtr) As IntPtr
        Dim type, n, after As IntPtr, format As Integer
        data = IntPtr.Zero
        XGetWindowProperty(dpy, window, XInternAtom(dpy, name, 1), IntPtr.Zero, New IntPtr(65536), 0, IntPtr.Zero, type, format, n, after, data)
        Return n
    End Function

    Private Delegate Function XErrorHandler(ByVal dpy As IntPtr, ByVal errorEvent As IntPtr) As Integer
    Private ReadOnly ignore As XErrorHandler = Function(dpy, errorEvent) 0

    <StructLayout(LayoutKind.Sequential)>
    Private Structure XWindowAttributes
        Public x, y, width, height, borderWidth, depth As Integer
        Public visual, root As IntPtr
        Public [class], bitGravity, winGravity, backingStore As Integer
        Public backingPlanes, backingPixel As IntPtr
        Public saveUnder As Integer
        Public colormap As IntPtr
        Public mapInstalled, mapState As Integer
        Public allEventMasks, yourEventMask, doNotPropagateMask As IntPtr
        Public overrideRedirect As Integer
        Public screen As IntPtr
    End Structure

    <StructLayout(LayoutKind.Sequential)>
    Private Structure XResClientIdSpec
        Public client As IntPtr
        Public mask As UInteger
    End Structure

    <DllImport("libX11.so.6")> Private Function XOpenDisplay(ByVal name As String) As IntPtr
    End Function
    <DllImport("libX11.so.6")> Private Function XCloseDisplay(ByVal dpy As IntPtr) As Integer
    End Function
    <DllImport("libX11.so.6")> Private Function XSetErrorHandler(ByVal handler As XErrorHandler) As IntPtr
    End Function
    <DllImport("libX11.so.6", EntryPoint:="XSetErrorHandler")> Private Function XSetErrorHandlerBack(ByVal handler As IntPtr) As IntPtr
    End Function
    <DllImport("libX11.so.6")> Private Function XDefaultRootWindow(ByVal dpy As IntPtr) As IntPtr
    End Function
    <DllImport("libX11.so.6")> Private Function XQueryTree(ByVal dpy As IntPtr, ByVal w As IntPtr, ByRef root As IntPtr, ByRef parent As IntPtr, ByRef children As IntPtr, ByRef count As Integer) As Integer
    End Function
    <DllImport("libX11.so.6")> Private Function XGetWindowAttributes(ByVal dpy As IntPtr, ByVal w As IntPtr, ByRef attr As XWindowAttributes) As Integer
    End Function
    <DllImport("libX11.so.6")> Private Function XInternAtom(ByVal dpy As IntPtr, ByVal name As String, ByVal onlyIfExists As Integer) As IntPtr
    End Function
    <DllImport("libX11.so.6")> Private Function XGetWindowProperty(ByVal dpy As IntPtr, ByVal w As IntPtr, ByVal prop As IntPtr, ByVal offset As IntPtr, ByVal length As IntPtr, ByVal delete As Integer,
            ByVal reqType As IntPtr, ByRef actualType As IntPtr, ByRef actualFormat As Integer, ByRef n As IntPtr, ByRef bytesAfter As IntPtr, ByRef data As IntPtr) As Integer
    End Function
    <DllImport("libX11.so.6")> Private Function XFree(ByVal data As IntPtr) As Integer
    End Function
    <DllImport("libXRes.so.1")> Private Function XResQueryClientIds(ByVal dpy As IntPtr, ByVal numSpecs As IntPtr, ByRef spec As XResClientIdSpec, ByRef numIds As IntPtr, ByRef ids As IntPtr) As Integer
    End Function
    <DllImport("libXRes.so.1")> Private Function XResGetClientPid(ByVal id As IntPtr) As Integer
    End Function
    <DllImport("libXRes.so.1")> Private Sub XResClientIdsDestroy(ByVal numIds As IntPtr, ByVal ids As IntPtr)
    End Sub
End Module
