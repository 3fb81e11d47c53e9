' Stand-in for OpenNETCF.Net, the handheld network library that no registry serves for this framework:
' only what GetMacAddress calls, handed on to System.Net.NetworkInformation.

Namespace OpenNETCF.Net

    Public Enum AdapterType
        Other = 1
        Ethernet = 6
    End Enum

    Public Class Adapter
        Private ReadOnly m_Interface As NetworkInterface

        Friend Sub New(ByVal networkInterface As NetworkInterface)
            m_Interface = networkInterface
        End Sub

        Public ReadOnly Property MacAddress() As Byte()
            Get
                Return m_Interface.GetPhysicalAddress().GetAddressBytes()
            End Get
        End Property

        ''' <summary>The adapter's first IPv4 address, 0.0.0.0 when it has none.</summary>
        Public ReadOnly Property CurrentIpAddress() As IPAddress
            Get
                For Each unicast As UnicastIPAddressInformation In m_Interface.GetIPProperties().UnicastAddresses
                    If unicast.Address.AddressFamily = AddressFamily.InterNetwork Then Return unicast.Address
                Next
                Return IPAddress.Any
            End Get
        End Property

        ''' <summary>
        ''' Every interface type other than Ethernet is reported as Other in this stub, while
        ''' OpenNETCF's AdapterType also names further kinds, such as loopback and PPP.
        ''' </summary>
        Public ReadOnly Property Type() As AdapterType
            Get
                If m_Interface.NetworkInterfaceType = NetworkInterfaceType.Ethernet Then Return AdapterType.Ethernet
                Return AdapterType.Other
            End Get
        End Property
    End Class

    Public Class AdapterCollection
        Inherits System.Collections.ObjectModel.ReadOnlyCollection(Of Adapter)

        Friend Sub New(ByVal adapters As IList(Of Adapter))
            MyBase.New(adapters)
        End Sub
    End Class

    Public Class Networking
        Public Shared Function GetAdapters() As AdapterCollection
            Dim adapters As New List(Of Adapter)
            For Each networkInterface As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
                adapters.Add(New Adapter(networkInterface))
            Next
            Return New AdapterCollection(adapters)
        End Function
    End Class

End Namespace
