Imports System.Runtime.InteropServices

Module modAppBar

    ''' <summary>
    ''' Defines the values used with the SHAppBarMessage function.
    ''' </summary>
    Public Enum ABMsg
        ''' <summary>
        ''' Registers a new appbar and specifies the message that should be 
        ''' sent to the appbar when called by the operating system.
        ''' </summary>
        ABM_NEW
        ''' <summary>
        ''' Unregisters an appbar, removing the bar from the system's 
        ''' internal list.
        ''' </summary>
        ABM_REMOVE
        ''' <summary>
        ''' Requests a size and screen position for an appbar.
        ''' </summary>
        ABM_QUERYPOS
        ''' <summary>
        ''' Sets the size and screen position of an appbar.
        ''' </summary>
        ABM_SETPOS
        ''' <summary>
        ''' Retrieves the autohide and always-on-top states of the Windows 
        ''' taskbar.
        ''' </summary>
        ABM_GETSTATE
        ''' <summary>
        ''' Retrieves the bounding rectangle of the Windows taskbar.
        ''' </summary>
        ABM_GETTASKBARPOS
        ''' <summary>
        ''' Notifies the system to activate or deactivate an appbar. The lParam
        ''' member of the APPBARDATA pointed to by the pData parameter is 
        ''' TRUE to activate, or FALSE to deactivate.
        ''' </summary>
        ABM_ACTIVATE
        ''' <summary>
        ''' Retrieves the handle to the autohide appbar associated with a 
        ''' particular edge of the screen.
        ''' </summary>
        ABM_GETAUTOHIDEBAR
        ''' <summary>
        ''' Registers or unregisters an autohide appbar for an edge of the 
        ''' screen.
        ''' </summary>
        ABM_SETAUTOHIDEBAR
        ''' <summary>
        ''' Notifies the system that an appbar's position has changed.
        ''' </summary>
        ABM_WINDOWPOSCHANGED
        ''' <summary>
        ''' Windows XP and later: Sets the state of the appbar's autohide and 
        ''' always-on-top attributes.
        ''' </summary>
        ABM_SETSTATE
    End Enum

    ''' <summary>
    ''' Defines the values used with the ABN_STATECHANGE notification.
    ''' </summary>
    Public Enum ABNotify
        ''' <summary>
        ''' The autohide or always-on-top state of the taskbar has changed.
        ''' </summary>
        ABN_STATECHANGE
        ''' <summary>
        ''' The taskbar occupies a new position.
        ''' </summary>
        ABN_POSCHANGED
        ''' <summary>
        ''' A full-screen application has started or closed.
        ''' </summary>
        ABN_FULLSCREENAPP
        ''' <summary>
        ''' The Z order of the appbars has changed.
        ''' </summary>
        ABN_WINDOWARRANGE
    End Enum

    ''' <summary>
    ''' Defines the values used with the uEdge data member of the 
    ''' APPBARDATA structure.
    ''' </summary>
    Public Enum ABEdge
        ''' <summary>
        ''' Left edge.
        ''' </summary>
        ABE_LEFT
        ''' <summary>
        ''' Top edge.
        ''' </summary>
        ABE_TOP
        ''' <summary>
        ''' Right edge.
        ''' </summary>
        ABE_RIGHT
        ''' <summary>
        ''' Bottom edge.
        ''' </summary>
        ABE_BOTTOM
    End Enum

    ''' <summary>
    ''' Contains the data the system and an application desktop toolbar use 
    ''' to communicate with each other.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Public Structure APPBARDATA

        ''' <summary>
        ''' The size, in bytes, of this structure.
        ''' </summary>
        Public cbSize As Integer
        ''' <summary>
        ''' Handle to an application window
        ''' </summary>
        Public hWnd As IntPtr
        ''' <summary>
        ''' Application-defined message identifier.
        ''' </summary>
        Public uCallbackMessage As Integer
        ''' <summary>
        ''' Screen edge the system is to negotiate.
        ''' </summary>
        Public uEdge As Integer
        ''' <summary>
        ''' Depending on the value of uMsg, either a rectangle value or a 
        ''' screen edge value in RECT structure.
        ''' </summary>
        Public rc As RECT
        ''' <summary>
        ''' Depending on the value of uMsg, either a message-specific 
        ''' application-defined value or, when uMsg is ABM_SETAUTOHIDEBAR or 
        ''' ABM_GETAUTOHIDEBAR, a Boolean value.
        ''' </summary>
        Public lParam As IntPtr

    End Structure

    ''' <summary>
    ''' The RECT structure defines a rectangle by the 
    ''' upper-left and lower-right corners.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Public Structure RECT

        ''' <summary>
        ''' The x-coordinate of the upper-left corner of the rectangle.
        ''' </summary>
        Public left As Integer
        ''' <summary>
        ''' The y-coordinate of the upper-left corner of the rectangle.
        ''' </summary>
        Public top As Integer
        ''' <summary>
        ''' The x-coordinate of the lower-right corner of the rectangle.
        ''' </summary>
        Public right As Integer
        ''' <summary>
        ''' The y-coordinate of the lower-right corner of the rectangle.
        ''' </summary>
        Public bottom As Integer

    End Structure

    ''' <summary>
    ''' The RegisterWindowMessage function defines a new window message that 
    ''' is guaranteed to be unique throughout the system.
    ''' </summary>
    ''' <param name="msg"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' Declaration:
    ''' UINT RegisterWindowMessage(
    ''' LPCTSTR lpString);
    ''' Parameters:
    ''' lpString
    ''' [in] Pointer to a null-terminated string that specifies the message 
    ''' to be registered.
    ''' </remarks>
    Public Declare Auto Function RegisterWindowMessage Lib "User32.dll" (
       ByVal msg As String) As Integer

    ''' <summary>
    ''' The GetSystemMetrics function retrieves the specified 
    ''' system metric or system configuration setting.
    ''' </summary>
    ''' <param name="index">
    ''' [in] Integer that specifies the system metric or configuration 
    ''' setting to be retrieved.This parameter can be one of the following 
    ''' values. Note that all SM_CX* values are widths and all SM_CY* 
    ''' values are heights.Also note that all settings designed to return 
    ''' Boolean data represent TRUE as any value other than zero, and FALSE 
    ''' as zero. For system metrics values that we have thought were 
    ''' potentially useful, but are no longer supported, we have reserved 
    ''' constant value names. When possible, the old name is retained and 
    ''' the purpose of the constant value is noted. The new name, to which 
    ''' the constant value has been aliased, is also given. You can use the 
    ''' old name in existing code, but it is recommended that you use the 
    ''' new name in new code. Also, although some constant value names have 
    ''' been retained for continuity, they no longer return useful values 
    ''' because the features they referenced are no longer supported. 
    ''' For those constant value names, we recommend that you modify your do 
    ''' not use them at all.
    ''' </param>
    ''' <returns></returns>
    ''' <remarks>
    ''' Declaration:
    ''' int GetSystemMetrics(int nIndex);
    ''' </remarks>
    Public Declare Function GetSystemMetrics Lib "User32.dll" (ByVal index As Integer) As Integer

    ''' <summary>
    ''' Moves a window.
    ''' </summary>
    ''' <param name="hwnd">
    ''' Handle to the window.
    ''' </param>
    ''' <param name="x">
    ''' Specifies the new position of the left side of the window.
    ''' </param>
    ''' <param name="y">
    ''' Specifies the new position of the top of the window.
    ''' </param>
    ''' <param name="cx">
    ''' Specifies the new width of the window.
    ''' </param>
    ''' <param name="cy">
    ''' Specifies the new height of the window.
    ''' </param>
    ''' <param name="repaint">
    ''' Specifies whether the window is to be repainted. 
    ''' If this parameter is TRUE, the window receives a message. 
    ''' If the parameter is FALSE, no repainting of any kind occurs. 
    ''' This applies to the client area, the nonclient area (including te title 
    ''' and scroll bars), and any part of the parent window uncovered as 
    ''' a result of moving a child window.
    ''' </param>
    ''' <returns>
    ''' If the function succeeds, the return value is nonzero.
    ''' If the function fails, the return value is zero.
    ''' To get extended error information, call GetLastError.
    ''' </returns>
    Public Declare Function MoveWindow Lib "User32.dll" (
       ByVal hWnd As IntPtr,
       ByVal x As Integer,
       ByVal y As Integer,
       ByVal cx As Integer,
       ByVal cy As Integer,
       ByVal repaint As Boolean) As Boolean

    ''' <summary>
    ''' Sends an appbar message to the system.
    ''' </summary>
    ''' <param name="dwMessage">
    ''' Appbar message value to send.
    ''' </param>
    ''' <param name="pData">
    ''' Pointer to an APPBARDATA structure. The content of the structure on 
    ''' entry and on exit depends on the value set in the dwMessage parameter.
    ''' See the individual message pages for specific details on the structure.
    ''' </param>
    ''' <returns>
    ''' This function returns a message-dependent value. 
    ''' For more information, see the individual message pages.
    ''' </returns>
    Public Declare Function SHAppBarMessage Lib "shell32.dll" (
       ByVal dwMessage As Integer,
       ByRef pData As APPBARDATA) As UInteger

End Module
