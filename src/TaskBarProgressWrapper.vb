Imports System.Runtime.InteropServices

''' <summary>
''' Shows the progress on the program's button in the Windows taskbar (ITaskbarList3). Where the
''' taskbar's COM object is missing (Mono on Linux) the call fails, and the run goes on without it.
''' </summary>
Public Class TaskBarProgressWrapper
    <ComImport, Guid("ea1afb91-9e28-4b86-90e9-9e9f8a5eefaf"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)>
    Private Interface ITaskbarList3
        ' ITaskbarList and ITaskbarList2 come first in the table of the interface.
        Sub HrInit()
        Sub AddTab(hwnd As IntPtr)
        Sub DeleteTab(hwnd As IntPtr)
        Sub ActivateTab(hwnd As IntPtr)
        Sub SetActiveAlt(hwnd As IntPtr)
        Sub MarkFullscreenWindow(hwnd As IntPtr, <MarshalAs(UnmanagedType.Bool)> fFullscreen As Boolean)
        Sub SetProgressValue(hwnd As IntPtr, ullCompleted As ULong, ullTotal As ULong)
        Sub SetProgressState(hwnd As IntPtr, state As TaskbarState)
    End Interface

    <ComImport, Guid("56fdf344-fd6d-11d0-958a-006097c9a090"), ClassInterface(ClassInterfaceType.None)>
    Private Class TaskbarInstance
    End Class

    Private Shared taskbar As ITaskbarList3

    Public Shared Sub SetState(hwnd As IntPtr, state As TaskbarState)
        Try
            If taskbar Is Nothing Then taskbar = CType(New TaskbarInstance, ITaskbarList3)
            taskbar.SetProgressState(hwnd, state)
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Sub SetValue(hwnd As IntPtr, value As Double, max As Double)
        Try
            If taskbar Is Nothing Then taskbar = CType(New TaskbarInstance, ITaskbarList3)
            taskbar.SetProgressValue(hwnd, CULng(value), CULng(max))
        Catch ex As Exception
        End Try
    End Sub
End Class
