Imports System.Runtime.InteropServices

''' <summary>
''' Keeps Windows awake during a run. Where kernel32 is missing (Mono on Linux) the call fails, and
''' the run goes on without it.
''' </summary>
Public Class CPowerManager
    Private Const ES_CONTINUOUS As UInteger = &H80000000UI
    Private Const ES_SYSTEM_REQUIRED As UInteger = &H1UI

    <DllImport("kernel32.dll")>
    Private Shared Function SetThreadExecutionState(esFlags As UInteger) As UInteger
    End Function

    Public Shared Sub PowerSaveOff()
        Try
            SetThreadExecutionState(ES_CONTINUOUS Or ES_SYSTEM_REQUIRED)
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Sub PowerSaveOn()
        Try
            SetThreadExecutionState(ES_CONTINUOUS)
        Catch ex As Exception
        End Try
    End Sub
End Class
