' Stand-in for the controller's serial port to its I/O slots (WinPacNet.WinPAC and PACNET.UART).
' There is no such port here, so opening it always gives a nonzero handle.
Namespace WinPacNet
    Public Class WinPAC
        Public Shared Function uart_Open(ByVal ConnectionString As String) As IntPtr
            Return New IntPtr(1)
        End Function
    End Class
End Namespace

Namespace PACNET
    Public Class UART
        Public Shared Function Open(ByVal ConnectionString As String) As IntPtr
            Return New IntPtr(1)
        End Function
    End Class
End Namespace
