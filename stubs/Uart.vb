' Stand-in for the controller's serial port to its I/O slots (WinPacNet.WinPAC and PACNET.UART, which open
' the same port). There is no such port here: opening it gives a nonzero handle, and as a serial port is
' held by whoever opened it, opening it again before it is closed gives 0.
Namespace WinPacNet
    Public Class WinPAC
        Private Shared IsOpen As Boolean

        Public Shared Function uart_Open(ByVal ConnectionString As String) As IntPtr
            If IsOpen Then Return IntPtr.Zero
            IsOpen = True
            Return New IntPtr(1)
        End Function

        Public Shared Function uart_Close(ByVal Port As IntPtr) As Boolean
            If Port = IntPtr.Zero OrElse Not IsOpen Then Return False
            IsOpen = False
            Return True
        End Function
    End Class
End Namespace

Namespace PACNET
    Public Class UART
        Public Shared Function Open(ByVal ConnectionString As String) As IntPtr
            Return WinPacNet.WinPAC.uart_Open(ConnectionString)
        End Function

        Public Shared Function Close(ByVal Port As IntPtr) As Boolean
            Return WinPacNet.WinPAC.uart_Close(Port)
        End Function
    End Class
End Namespace
