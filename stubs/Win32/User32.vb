' Stands in for the user32 window and cursor functions (FindWindowA, IsIconic, ShowWindow,
' SetForegroundWindow, LoadCursorA, SetCursor, SetWindowLongA). Windows are the top-level windows
' of the X display the program runs on, reached through libX11; a window handle is its X window id.
Public Module User32

    Private Const IconicState As Integer = 3
    Private Const IsViewable As Integer = 2
    Private Const RevertToParent As Integer = 2
    Private Const ClientMessage As Integer = 33
    Private Const SubstructureMask As Integer = &H180000

    Private Declare Function XOpenDisplay Lib "libX11.so.6" (ByVal strName As IntPtr) As IntPtr
    Private Declare Function XCloseDisplay Lib "libX11.so.6" (ByVal hDisplay As IntPtr) As Integer
    Private Declare Function XDefaultRootWindow Lib "libX11.so.6" (ByVal hDisplay As IntPtr) As IntPtr
    Private Declare Function XInternAtom Lib "libX11.so.6" (ByVal hDisplay As IntPtr, ByVal strName As String, ByVal bOnlyIfExists As Boolean) As IntPtr
    Private Declare Function XQueryTree Lib "libX11.so.6" (ByVal hDisplay As IntPtr, ByVal hWindow As IntPtr, ByRef hRoot As IntPtr, ByRef hParent As IntPtr, ByRef pChildren As IntPtr, ByRef lCount As Integer) As Integer
    Private Declare Function XGetWindowProperty Lib "libX11.so.6" (ByVal hDisplay As IntPtr, ByVal hWindow As IntPtr, ByVal hProperty As IntPtr, ByVal lOffset As IntPtr, ByVal lLength As IntPtr, ByVal bDelete As Boolean, ByVal hReqType As IntPtr, ByRef hActualType As IntPtr, ByRef lActualFormat As Integer, ByRef lItems As IntPtr, ByRef lBytesAfter As IntPtr, ByRef pData As IntPtr) As Integer
    Private Declare Function XGetWindowAttributes Lib "libX11.so.6" (ByVal hDisplay As IntPtr, ByVal hWindow As IntPtr, ByVal pAttributes As IntPtr) As Integer
    Private Declare Function XMapRaised Lib "libX11.so.6" (ByVal hDisplay As IntPtr, ByVal hWindow As IntPtr) As Integer
    Private Declare Function XUnmapWindow Lib "libX11.so.6" (ByVal hDisplay As IntPtr, ByVal hWindow As IntPtr) As Integer
    Private Declare Function XIconifyWindow Lib "libX11.so.6" (ByVal hDisplay As IntPtr, ByVal hWindow As IntPtr, ByVal lScreen As Integer) As Integer
    Private Declare Function XRaiseWindow Lib "libX11.so.6" (ByVal hDisplay As IntPtr, ByVal hWindow As IntPtr) As Integer
    Private Declare Function XSetInputFocus Lib "libX11.so.6" (ByVal hDisplay As IntPtr, ByVal hWindow As IntPtr, ByVal lRevertTo As Integer, ByVal lTime As IntPtr) As Integer
    Private Declare Function XSendEvent Lib "libX11.so.6" (ByVal hDisplay As IntPtr, ByVal hWindow As IntPtr, ByVal bPropagate As Boolean, ByVal lMask As IntPtr, ByVal pEvent As IntPtr) As Integer
    Private Declare Function XSync Lib "libX11.so.6" (ByVal hDisplay As IntPtr, ByVal bDiscard As Boolean) As Integer
    Private Declare Function XFree Lib "libX11.so.6" (ByVal pData As IntPtr) As Integer
    Private Declare Function XSetErrorHandler Lib "libX11.so.6" (ByVal pHandler As IntPtr) As IntPtr

    Private Delegate Function XErrorHandler(ByVal hDisplay As IntPtr, ByVal pEvent As IntPtr) As Integer

    ''' <summary>Ignores X errors (a window closed meanwhile) while a call here talks to the display.</summary>
    Private ReadOnly m_oIgnoreErrors As XErrorHandler = Function(hDisplay, pEvent) 0

    ''' <summary>Cursors handed out by LoadCursor, by handle.</summary>
    Private ReadOnly m_colCursors As New Dictionary(Of Integer, Cursor)

    ''' <summary>
    ''' Handle of the first top-level window whose title equals lpWindowName and, when given, whose
    ''' class (WM_CLASS name or class) equals lpClassName; 0 when there is none or no display.
    ''' </summary>
    Public Function FindWindow(ByVal lpClassName As String, ByVal lpWindowName As String) As Integer
        FindWindow = UseDisplay(Function(hDisplay)
                       Dim hRoot, hParent, pChildren, hFound As IntPtr
                       Dim lCount As Integer
                       If XQueryTree(hDisplay, XDefaultRootWindow(hDisplay), hRoot, hParent, pChildren, lCount) = 0 Then Return 0
                       ' A window manager puts each program window inside a frame, so the children of
                       ' each top-level window are searched as well.
                       For i As Integer = 0 To lCount - 1
                           hFound = FindTitled(hDisplay, Marshal.ReadIntPtr(pChildren, i * IntPtr.Size), lpClassName, lpWindowName, 2)
                           If hFound <> IntPtr.Zero Then Exit For
                       Next
                       If pChildren <> IntPtr.Zero Then XFree(pChildren)
                       Return hFound.ToInt32
                   End Function)
    End Function

    ''' <summary>Non-zero when the window is minimised (ICCCM iconic or EWMH hidden).</summary>
    Public Function IsIconic(ByVal hWnd As Integer) As Integer
        IsIconic = UseDisplay(Function(hDisplay)
                       Dim abState() As Byte = GetProperty(hDisplay, New IntPtr(hWnd), "WM_STATE")
                       If abState IsNot Nothing AndAlso abState.Length >= 4 AndAlso BitConverter.ToInt32(abState, 0) = IconicState Then Return 1
                       Return If(HasState(hDisplay, New IntPtr(hWnd), "_NET_WM_STATE_HIDDEN"), 1, 0)
                   End Function)
    End Function

    ''' <summary>
    ''' Hides (0), minimises (2, 6, 7) or otherwise shows, restores and raises the window; returns
    ''' non-zero when it was visible before.
    ''' </summary>
    Public Function ShowWindow(ByVal hWnd As Integer, ByVal nCmdShow As Integer) As Integer
        ShowWindow = UseDisplay(Function(hDisplay)
                       Dim hWindow As New IntPtr(hWnd)
                       Dim lWasVisible As Integer = If(MapState(hDisplay, hWindow) = IsViewable, 1, 0)
                       Select Case nCmdShow
                           Case 0
                               XUnmapWindow(hDisplay, hWindow)
                           Case 2, 6, 7
                               XIconifyWindow(hDisplay, hWindow, 0)
                           Case Else
                               ' Mapping an iconic window is how a client asks the window manager to
                               ' restore it.
                               XMapRaised(hDisplay, hWindow)
                       End Select
                       Return lWasVisible
                   End Function)
    End Function

    ''' <summary>Raises the window, asks the window manager to activate it and gives it the keyboard focus.</summary>
    Public Function SetForegroundWindow(ByVal hWnd As Integer) As Integer
        SetForegroundWindow = UseDisplay(Function(hDisplay)
                       Dim hWindow As New IntPtr(hWnd)
                       Dim hRoot As IntPtr = XDefaultRootWindow(hDisplay)
                       XRaiseWindow(hDisplay, hWindow)
                       ' ClientMessage of _NET_ACTIVE_WINDOW to the root, source 2 (a pager, which
                       ' window managers obey).
                       Dim pEvent As IntPtr = Marshal.AllocHGlobal(192)
                       For i As Integer = 0 To 191 Step 4
                           Marshal.WriteInt32(pEvent, i, 0)
                       Next
                       Marshal.WriteInt32(pEvent, 0, ClientMessage)
                       Marshal.WriteIntPtr(pEvent, 4 * IntPtr.Size, hWindow)
                       Marshal.WriteIntPtr(pEvent, 5 * IntPtr.Size, XInternAtom(hDisplay, "_NET_ACTIVE_WINDOW", False))
                       Marshal.WriteInt32(pEvent, 6 * IntPtr.Size, 32)
                       Marshal.WriteIntPtr(pEvent, 7 * IntPtr.Size, New IntPtr(2))
                       XSendEvent(hDisplay, hRoot, False, New IntPtr(SubstructureMask), pEvent)
                       Marshal.FreeHGlobal(pEvent)
                       If MapState(hDisplay, hWindow) <> IsViewable Then Return 0
                       XSetInputFocus(hDisplay, hWindow, RevertToParent, IntPtr.Zero)
                       Return 1
                   End Function)
    End Function

    ''' <summary>Handle of a system cursor (lpCursorName: an IDC_ number; hInstance 0), or 0 when unknown.</summary>
    Public Function LoadCursor(ByVal hInstance As Integer, ByVal lpCursorName As Integer) As Integer
        Dim oCursor As Cursor
        Select Case lpCursorName
            Case 32512 : oCursor = Cursors.Arrow
            Case 32513 : oCursor = Cursors.IBeam
            Case 32514 : oCursor = Cursors.WaitCursor
            Case 32515 : oCursor = Cursors.Cross
            Case 32649 : oCursor = Cursors.Hand
            Case 32648 : oCursor = Cursors.No
            Case Else : Return 0
        End Select
        LoadCursor = oCursor.Handle.ToInt32
        m_colCursors(LoadCursor) = oCursor
    End Function

    ''' <summary>Makes the cursor from LoadCursor the current mouse cursor; returns the previous one's handle.</summary>
    Public Function SetCursor(ByVal hCursor As Integer) As Integer
        SetCursor = Cursor.Current.Handle.ToInt32
        If m_colCursors.ContainsKey(hCursor) Then Cursor.Current = m_colCursors(hCursor)
    End Function

    ''' <summary>
    ''' Windows Forms under Mono gives no way to replace a window's procedure, so the window keeps its
    ''' own and 0 is returned, as Windows does when the call fails.
    ''' </summary>
    Public Function SetWindowLong(ByVal hWnd As Integer, ByVal nIndex As Integer, ByVal dwNewLong As Integer) As Integer
        SetWindowLong = 0
    End Function

    ''' <summary>Runs the work on a connection of its own to the display of DISPLAY, ignoring X errors meanwhile.</summary>
    Private Function UseDisplay(ByVal oWork As Func(Of IntPtr, Integer)) As Integer
        Dim hDisplay As IntPtr = XOpenDisplay(IntPtr.Zero)
        If hDisplay = IntPtr.Zero Then Return 0
        Dim pPrevious As IntPtr = XSetErrorHandler(Marshal.GetFunctionPointerForDelegate(m_oIgnoreErrors))
        Try
            UseDisplay = oWork(hDisplay)
            XSync(hDisplay, False)
        Finally
            XSetErrorHandler(pPrevious)
            XCloseDisplay(hDisplay)
        End Try
    End Function

    ''' <summary>The window or one of its descendants down to lDepth levels that has the title and class; else zero.</summary>
    Private Function FindTitled(ByVal hDisplay As IntPtr, ByVal hWindow As IntPtr, ByVal strClass As String, ByVal strTitle As String, ByVal lDepth As Integer) As IntPtr
        If GetText(hDisplay, hWindow, "_NET_WM_NAME", "WM_NAME") = strTitle AndAlso
           (String.IsNullOrEmpty(strClass) OrElse Array.IndexOf(Split(GetText(hDisplay, hWindow, "WM_CLASS"), vbNullChar), strClass) >= 0) Then Return hWindow
        If lDepth = 0 Then Return IntPtr.Zero
        Dim hRoot, hParent, pChildren As IntPtr
        Dim lCount As Integer
        If XQueryTree(hDisplay, hWindow, hRoot, hParent, pChildren, lCount) = 0 Then Return IntPtr.Zero
        For i As Integer = 0 To lCount - 1
            FindTitled = FindTitled(hDisplay, Marshal.ReadIntPtr(pChildren, i * IntPtr.Size), strClass, strTitle, lDepth - 1)
            If FindTitled <> IntPtr.Zero Then Exit For
        Next
        If pChildren <> IntPtr.Zero Then XFree(pChildren)
    End Function

    ''' <summary>The first of the named text properties the window has, as UTF-8; Nothing when none.</summary>
    Private Function GetText(ByVal hDisplay As IntPtr, ByVal hWindow As IntPtr, ByVal ParamArray astrProperties() As String) As String
        For Each strProperty As String In astrProperties
            Dim abText() As Byte = GetProperty(hDisplay, hWindow, strProperty)
            If abText IsNot Nothing Then Return System.Text.Encoding.UTF8.GetString(abText).TrimEnd(ChrW(0))
        Next
        Return Nothing
    End Function

    ''' <summary>True when the window's _NET_WM_STATE list holds the named state atom.</summary>
    Private Function HasState(ByVal hDisplay As IntPtr, ByVal hWindow As IntPtr, ByVal strState As String) As Boolean
        Dim abStates() As Byte = GetProperty(hDisplay, hWindow, "_NET_WM_STATE")
        Dim hState As Long = XInternAtom(hDisplay, strState, False).ToInt64
        If abStates Is Nothing Then Return False
        For i As Integer = 0 To abStates.Length - IntPtr.Size Step IntPtr.Size
            If If(IntPtr.Size = 8, BitConverter.ToInt64(abStates, i), BitConverter.ToInt32(abStates, i)) = hState Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' The raw value of a window property (32-bit items come as C longs, as Xlib returns them);
    ''' Nothing when the window does not have it.
    ''' </summary>
    Private Function GetProperty(ByVal hDisplay As IntPtr, ByVal hWindow As IntPtr, ByVal strProperty As String) As Byte()
        Dim hType, lItems, lAfter, pData As IntPtr
        Dim lFormat As Integer
        If XGetWindowProperty(hDisplay, hWindow, XInternAtom(hDisplay, strProperty, False), IntPtr.Zero, New IntPtr(4096), False, IntPtr.Zero, hType, lFormat, lItems, lAfter, pData) <> 0 Then Return Nothing
        If hType = IntPtr.Zero Then Return Nothing
        Dim abData(CInt(lItems) * If(lFormat = 32, IntPtr.Size, lFormat \ 8) - 1) As Byte
        If pData <> IntPtr.Zero Then
            Marshal.Copy(pData, abData, 0, abData.Length)
            XFree(pData)
        End If
        Return abData
    End Function

    ''' <summary>map_state of the window: 0 unmapped, 1 unviewable, 2 viewable (-1 when it has gone).</summary>
    Private Function MapState(ByVal hDisplay As IntPtr, ByVal hWindow As IntPtr) As Integer
        ' map_state lies at byte 92 of XWindowAttributes on 64-bit systems, 68 on 32-bit.
        Dim pAttributes As IntPtr = Marshal.AllocHGlobal(256)
        MapState = -1
        If XGetWindowAttributes(hDisplay, hWindow, pAttributes) <> 0 Then MapState = Marshal.ReadInt32(pAttributes, If(IntPtr.Size = 8, 92, 68))
        Marshal.FreeHGlobal(pAttributes)
    End Function
End Module
