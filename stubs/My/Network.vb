' Stand-in for My.Computer.Network.IsAvailable under Mono, which counts the loopback interface as
' a network and so is True with none. As in .NET Framework, a network here is an interface that
' is up and is neither loopback nor tunnel. The program compiles this file itself, off Windows only.
Imports System.Net.NetworkInformation

Namespace My

    Partial Friend Class MyComputer
        Public Shadows ReadOnly Property Network As New Red
    End Class

    Friend Class Red
        Public ReadOnly Property IsAvailable As Boolean
            Get
                Return NetworkInterface.GetAllNetworkInterfaces().Any(Function(n) n.OperationalStatus = OperationalStatus.Up AndAlso
                    n.NetworkInterfaceType <> NetworkInterfaceType.Loopback AndAlso n.NetworkInterfaceType <> NetworkInterfaceType.Tunnel)
            End Get
        End Property
    End Class

End Namespace
